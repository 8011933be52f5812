' Scrapes articles from a web shop's admin pages inside an embedded browser and collects them in a
' grid-bound list that is kept between sessions. On load the control creates a fresh cancellation
' source, offers to restore a saved list and opens the login page. The buttons then fill the login
' form, read the category list into ProductPages and walk those categories to gather articles.
' GetProducts reads ProductPages, so the pages must be fetched first. Scraped articles go into
' _productList, which is saved as JSON when the control is disposed.
Imports System.ComponentModel
Imports System.Threading
Imports Newtonsoft.Json
Imports PluginFrameWork

<DynamicModule("Mywebshop import", ControlType:=DynamicModuleControlType.UserControl, ControlPlacement:=DynamicModuleType.Import, Disabled:=True)>
Partial Public Class MyWebShop
    Inherits DynamicModuleUserControl

    ''' <summary>
    ''' Scraped articles shown in the grid; GetProducts appends to it, the remove and clear buttons
    ''' shrink it, and it is saved and restored under the "scrapeList" setting.
    ''' </summary>
    Private  _productList As BindingList(Of Article) = New BindingList(Of Article)

    ''' <summary>
    ''' Taken from the source created in the Load handler; each scraping step derives its own token
    ''' from it with CreateChild(5000).
    ''' </summary>
    Private _cancelToken As CancellationToken

    ''' <summary>
    ''' Base address that the admin paths in ArticleView and GetProducts are appended to.
    ''' </summary>
    Private Const ShopUrl As String = "http://www.mijnwebwinkel.nl/"
    Sub New()

        ' Dit werkt voor het designen. 
        InitializeComponent()
        ' The grid is bound once here; the handlers below rebind it to _productList directly.
        GridControl1.DataSource = New BindingList(Of Article)(_productList)
    End Sub


    Private Sub BtnRemoveHidden_Click(sender As Object, e As EventArgs) Handles BtnRemoveHidden.Click

        ' Nothing to filter until BtnGetPages has filled ProductPages.
        If ProductPages Is Nothing Then Return
        Dim listNoHidden As List(Of PageItem) = New List(Of PageItem)
        For Each item In ProductPages

            ' Category names that contain the "(verborgen)" marker are dropped, so GetProducts
            ' will not visit them.
            If Not item.Name.Contains("(verborgen)") Then
                listNoHidden.Add(item)
            End If

        Next

        ' The kept items were already copied into listNoHidden, so clearing the old list does not
        ' lose them.
        ProductPages.Clear()
        ProductPages = listNoHidden
    End Sub

    Private Sub UiPanel_Paint(sender As Object, e As Windows.Forms.PaintEventArgs) Handles UiPanel.Paint

    End Sub

    Private Sub BtnRemoveSelectedAds_Click(sender As Object, e As EventArgs) Handles BtnRemoveSelectedAds.Click
        Dim selectedRowItems = GridView1.SelectedRows(Of Article)

        ' Removal works by object reference, which works because the grid rows are the same
        ' Article instances held in _productList.
        For Each item As Article In selectedRowItems
            _productList.Remove(item)
        Next
        GridControl1.DataSource = _productList
        GridControl1.RefreshDataSource()
        GridControl1.Refresh()
    End Sub

    Private Sub BtnScrapeListClr_Click(sender As Object, e As EventArgs) Handles BtnScrapeListClr.Click
        _productList.Clear()
        GridControl1.DataSource = _productList
        GridControl1.RefreshDataSource()
        GridControl1.Refresh()
    End Sub

    ''' <summary>
    ''' Rebinding is needed after LoadList swaps in a new list instance, or the grid would keep
    ''' showing the old one.
    ''' </summary>
    Private Sub RefreshAdData()
        GridControl1.DataSource = _productList
        GridControl1.RefreshDataSource()
        GridControl1.Refresh()
    End Sub

    Private Sub SaveList()
        Try
            ' Any failure while saving is swallowed, so disposal of the control is not
            ' interrupted.
            Dim listJson As String = Newtonsoft.Json.JsonConvert.SerializeObject(_productList)
            Engine.Database.DatabaseController.SavePluginSetting("scrapeList", "MyWebshopImporter", listJson)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadList()
        Try
            Dim ScrapeList As String = Engine.Database.DatabaseController.GetPluginSetting("scrapeList", "MyWebshopImporter", "")
            If Not String.IsNullOrEmpty(ScrapeList) Then
                Dim value As BindingList(Of Article) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of BindingList(Of Article))(ScrapeList) ' Deserialize
                ' The user is asked only when the stored list has items; on No the stored list is
                ' left as is until SaveList overwrites it on dispose.
                If value.Count > 0 AndAlso MessageBox.Show(Me, "Er zijn nog ongescrapte producten uit een vorige sessie, wil je deze behouden?", "Opgelet", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    _productList = value
                    RefreshAdData()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub WebShopDisposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        SaveList()
    End Sub

    Private Async Sub MyWebShop_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Replaces the shared cancellation source on Mainform, so each load starts with an
        ' uncancelled token.
        Mainform.CancelToken = New CancellationTokenSource()

        _cancelToken = Mainform.CancelToken.Token
        XtraTabPageBrowser.Controls.Add(Webview)
        Webview.Visible = True
        ' Runs before the first navigation, so the restore prompt appears before the login page
        ' loads.
        LoadList()


        ' Passes CancellationToken.None, so this first navigation cannot be stopped through
        ' Mainform.CancelToken.
        Await Navigation.NavigateAsync("https://account.mijnwebwinkel.nl/login", CancellationToken.None, "", Nothing)
    End Sub

    Public Class PageItem
        Public Property Id As String
        Public Property Name As String
    End Class

    Public Class Article

        ''' <summary>
        ''' Reference aan het artikel
        ''' </summary>
        Public Property Id As String

        Public Property CategoryId As String

        Public Property Title As String

    End Class


    Public Property ProductPages As List(Of PageItem)



    Public Property Articles As List(Of Article)


#Region "Buttons"


    Private Async Sub BtnLogin_Click(sender As Object, e As EventArgs) Handles BtnLogin.Click
        Await LogIn()
    End Sub

    Private Async Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Await ArticleView()
    End Sub

    Private Async Sub BtnGetPages_Click(sender As Object, e As EventArgs) Handles BtnGetPages.Click
        ProductPages = Await GetPages()
    End Sub

    Private Async Sub BtnGetProductsFromPage_Click(sender As Object, e As EventArgs) Handles BtnGetProductsFromPage.Click
        Articles = Await GetProducts()
    End Sub

#End Region

#Region "Methodes"
    ''' <summary>
    ''' Only fills the username and password inputs, found by id, and does not submit the form; it
    ''' returns False if either step throws.
    ''' </summary>
    Public Async Function LogIn() As Task(Of Boolean)

        Try


            Dim userName = Webview.CreateSelectorNative("INPUT", "id", "store-username")
            Await Webview.SetTextBoxAsyncNative(userName, "info@shop.example", _cancelToken.CreateChild(5000))


            Dim passwd = Webview.CreateSelectorNative("INPUT", "id", "store-passwd")
            Await Webview.SetTextBoxAsyncNative(passwd, "PASSWORD_PLACEHOLDER", _cancelToken.CreateChild(5000))


        Catch
            Return False
        End Try
        Return True

    End Function


    ''' <summary>
    ''' Returns False instead of throwing when the navigation fails or its token cancels.
    ''' </summary>
    Public Async Function ArticleView() As Task(Of Boolean)

        Try
            Dim Url = $"{ShopUrl}beheer/article/overview/"
            Await Navigation.NavigateAsync(Url, _cancelToken.CreateChild(5000), "overview", Nothing)

        Catch

            Return False
        End Try
        Return True
    End Function

    Public Async Function GetPages() As Task(Of List(Of PageItem))

        ' The XComment wrapper holds a multi-line script; in the interpolated string, doubled
        ' braces and quotes become single braces and quotes in the JavaScript.
        Dim scr = New XComment(($"
        function GetPages(){{
            var items = [];
            var  pages = document.querySelectorAll(""select[name='categoryID'] option"");

            for(let n = 0; n < pages.length; n++){{
	            var page = pages[n];
	            var value = page.value.trim();
	            var name = page.textContent.trim();
	            items.push({{Id:value,Name:name}});
            }}
            return JSON.stringify(items);
        }}
        GetPages();
        ")).Value.Trim()


        ' The script returns a JSON array of {Id, Name} objects, one for each option of the
        ' categoryID select, which maps onto PageItem.
        Dim json As String = Await Helper.ExecuteJavascriptWithResult(scr, _cancelToken.CreateChild(5000))

        Dim items = New List(Of PageItem)
        Try
            ' If deserialization fails, the empty list created above is returned instead.
            items = JsonConvert.DeserializeObject(Of List(Of PageItem))(json)
        Catch ex As Exception

        End Try


        Return items


    End Function

    Public Async Function GetProducts() As Task(Of List(Of Article))

        ' For each row under #articles, the script reads the data-category-article-id attribute
        ' and skips rows that lack it; it takes the category from the hidden categoryID input and
        ' the title text with its first two newlines removed.
        Dim scr = New XComment(($"
        function GetArticles(){{
	        var articleIds = [];
            var categoryId = """";

            var categoryElement = document.querySelector(""input[name='categoryID']"");
            if(categoryElement !== null){{
                categoryId = categoryElement.value;
            }}

	        var articles = document.querySelectorAll(""#articles tr"");
	        for(let n = 0; n < articles.length; n++){{
		        var article = articles[n];
		        var value = article.getAttribute(""data-category-article-id"");
                var titleElement = article.querySelector(""div.name-container a.name"");
                var title = """";
                if(titleElement){{
                    title = titleElement.textContent.replace(""\n"","""").replace(""\n"","""");
                }}

		        if(value){{
			        articleIds.push({{ Id:value,CategoryId:categoryId,Title:title }});
		        }}
	        }}
            return JSON.stringify(articleIds);
        }}	
        GetArticles();
        ")).Value.Trim()


        Dim items = New List(Of Article)

        ' Returns an empty list when pages have not been fetched yet.
        If ProductPages Is Nothing Then Return items

        ' Each category page is loaded and scraped in turn; a page that fails to load or parse is
        ' skipped and the loop goes on. For example, with pages A and B where B times out, only
        ' A's articles are returned.
        For Each page As PageItem In ProductPages

            Dim ArtColUrl = $"{ShopUrl}beheer/article/overview?categoryID={page.Id}"
            Try
                Await Navigation.NavigateAsync(ArtColUrl, _cancelToken.CreateChild(5000), page.Id, Nothing)


                Dim json = Await Helper.ExecuteJavascriptWithResult(scr, _cancelToken.CreateChild(5000))

                Dim list As List(Of Article) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of Article))(json)
                ' Articles go both into the grid list and into the returned list, so the grid
                ' fills up page by page while the loop runs.
                For Each item As Article In list
                    _productList.Add(item)
                Next


                RefreshAdData()


                items.AddRange(list)
            Catch ex As Exception

            End Try
        Next
        Return items

    End Function


#End Region


End Class
