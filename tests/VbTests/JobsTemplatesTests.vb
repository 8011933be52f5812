Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Engine.Database
Imports Lorvimex
Imports PluginFrameWork.Ads
Imports Xunit

' The template jobs from Mainform's buttons and grid (MainformHost, Xvfb).
' The code opens Mono's own file dialogs and MsgBox: Answer types a path and presses Open/Save, or presses a button.
Public Class JobsTemplatesTests

    Private Shared Function Answer(host As MainformHost, reply As String) As String
        Dim dialog = host.WaitForDialog()
        Assert.NotNull(dialog)
        Dim text = MainformHost.DialogText(dialog)
        host.Run(Sub(f)
                     Dim controls = dialog.Controls.Cast(Of Control)().ToList()
                     Dim button = controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = reply)
                     If button Is Nothing Then
                         controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = reply
                         button = controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save")
                     End If
                     button.PerformClick()
                 End Sub)
        host.WaitFor(Function() Not host.Run(Function(f) dialog.Visible))
        Return text
    End Function

    Private Shared Function Titles() As List(Of String)
        Return DatabaseController.GetTemplates().Select(Function(t) t.Title).OrderBy(Function(t) t).ToList()
    End Function

    Private Shared Function Stored(title As String) As Template
        Return DatabaseController.GetTemplates().Single(Function(t) t.Title = title)
    End Function

    ' Mainform with a Marktplaats account (it enables the template page and hashes the category links), on the page.
    Private Shared Function Open(ParamArray templates As Template()) As MainformHost
        Dim host = MainformHost.Open()
        DatabaseController.AddAccount(New Account With {.Name = "verkoper", .Password = "pw", .Plugin = "Marktplaats"})
        For Each t In templates
            If t.Images.Remove("png") Then t.Images.Add(DatabaseController.SaveImage(Png()))
            DatabaseController.AddTemplate(t)
        Next
        host.Run(Sub(f) f.LoadAccountLinks())
        host.Run(Sub(f) f.navItemTemplate.Links(0).PerformClick())
        Return host
    End Function

    Private Shared Function Ad(title As String, Optional feature As String = Nothing, Optional picture As Boolean = False) As Template
        Dim t = New Template With {.Title = title, .Description = "<p>Mooie " & title & "</p>", .Price = "10"}
        t.PluginCategories.Add(New PluginCategory With {.Name = "Fietsen", .Header = "Fietsen", .Group = "Fietsen en Brommers", .Plugin = "Marktplaats"})
        If feature IsNot Nothing Then t.Features.Add(New PluginFeatureValue With {.Name = feature, .Value = "rood", .Plugin = "Marktplaats"})
        If picture Then t.Images.Add("png") ' stored in Open, on the host's database
        Return t
    End Function

    Private Shared Function Png() As Byte()
        Using bitmap As New Drawing.Bitmap(4, 4), stream As New MemoryStream()
            bitmap.Save(stream, Drawing.Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

    ' Selects the template grid's rows with these titles (a click and ctrl-clicks).
    Private Shared Sub SelectRows(host As MainformHost, ParamArray titles As String())
        host.Run(Sub(f)
                     Dim view = f.Template1.gridTemplatesView
                     Dim rows = Enumerable.Range(0, view.DataRowCount).Where(Function(i) titles.Contains(DirectCast(view.GetRow(i), Template).Title)).ToList()
                     view.FocusedRowHandle = rows.First()
                     view.ClearSelection()
                     rows.ForEach(Sub(i) view.SelectRow(i))
                 End Sub)
        host.WaitFor(Function() host.Run(Function(f) f.iDelete.Enabled))
    End Sub

    Private Shared Function EditorOpen(host As MainformHost) As Boolean
        Return host.WaitFor(Function() host.Run(Function(f) f.NewTemplate1.Visible AndAlso f.NewTemplate1.Templates IsNot Nothing))
    End Function

    Private Shared Function GridCount(host As MainformHost, count As Integer) As Boolean
        Return host.WaitFor(Function() host.Run(Function(f) f.Template1.AllTemplatesBinded?.Count = count))
    End Function

    ' BtnReplace in the editor turns "Mooie" into "Nette" in the descriptions; btnOk saves.
    Private Shared Sub ReplaceAndSave(host As MainformHost)
        host.Click(host.Form.NewTemplate1.BtnReplace)
        Dim replace = TryCast(host.WaitForDialog(), TemplateReplaceDescriptionText)
        host.Run(Sub(f)
                     replace.txtOldValue.Text = "Mooie"
                     replace.txtNewValue.Text = "Nette"
                 End Sub)
        Answer(host, "OK")
        host.Click(host.Form.btnOk)
    End Sub

    ' iAdd opens the editor, btnOk saves; after a template saved with an empty title (the mistake) the next new
    ' one is proposed as "Copy of " (CreateNewTemplate keeps titles unique); btnCancel stores nothing.
    <Fact>
    Public Sub CreateTemplate()
        Using host = Open()
            For Each title In {"Fiets", ""}
                host.Click(host.Form.iAdd)
                Assert.True(EditorOpen(host))
                host.Run(Sub(f) f.NewTemplate1.Title.Text = title)
                host.Click(host.Form.btnOk)
                Assert.True(host.WaitFor(Function() Titles().Contains(title)))
            Next
            host.Click(host.Form.iAdd)
            Assert.True(EditorOpen(host))
            Assert.Equal("Copy of ", host.Run(Function(f) f.NewTemplate1.Title.Text))
            host.Click(host.Form.btnCancel)
            Assert.True(GridCount(host, 2))
            Assert.Equal({"", "Fiets"}, Titles())
        End Using
    End Sub

    ' iTemplateEdit on two templates: feature sync is off while both are edited at once; Next shows the first,
    ' btnSyncFeaturesAdd (then btnSyncFeaturesReplace) gives its features to the other, btnOk stores. A row
    ' double-click edits one template.
    <Fact>
    Public Sub EditTemplatesAndSyncFeatures()
        Using host = Open(Ad("Fiets", "Kleur"), Ad("Stoel", "Maat"))
            For Each sync In {host.Form.btnSyncFeaturesAdd, host.Form.btnSyncFeaturesReplace}
                SelectRows(host, "Fiets", "Stoel")
                host.Click(host.Form.iTemplateEdit)
                Assert.True(EditorOpen(host))
                Assert.Equal(2, host.Run(Function(f) f.NewTemplate1.Templates.Count))
                Assert.False(host.Run(Function(f) f.btnSyncFeatures.Enabled))
                host.Click(host.Form.NewTemplate1.btnNext)
                Assert.True(host.Run(Function(f) f.btnSyncFeatures.Enabled))
                host.Click(sync)
                host.Click(host.Form.btnOk)
                Dim expected = If(sync Is host.Form.btnSyncFeaturesAdd, "Kleur Maat", "Kleur")
                Assert.True(host.WaitFor(Function() String.Join(" ", Stored("Stoel").Features.Select(Function(x) x.Name).OrderBy(Function(x) x)) = expected))
            Next
            Assert.Equal("Kleur", Stored("Fiets").Features.Single().Name)

            SelectRows(host, "Stoel")
            host.ClickCell(host.Form.Template1.gridTemplates, 0, host.Run(Function(f) f.Template1.gridTemplatesView.FocusedRowHandle), 2)
            Assert.True(EditorOpen(host))
            host.Run(Sub(f) f.NewTemplate1.Price.Text = "25")
            host.Click(host.Form.btnOk)
            Assert.True(host.WaitFor(Function() Stored("Stoel").Price = "25"))
        End Using
    End Sub

    ' iTemplateEdit on a template with a category from Marktplaats's shipped list: the editor shows, its
    ' picker shows the category by its text, a new category is picked by its text,
    ' and btnOk on the ribbon's shown tab keeps description and picture with the one new category.
    <Fact>
    Public Sub EditTemplateWithShippedCategory()
        Dim template = Ad("Fiets", picture:=True)
        template.PluginCategories.Single().Name = "Herenfietsen"
        Using host = Open(template)
            SelectRows(host, "Fiets")
            host.Click(host.Form.iTemplateEdit)
            Assert.True(EditorOpen(host))
            Assert.Equal("Fietsen en Brommers > Fietsen > Herenfietsen", host.Run(Function(f) f.NewTemplate1.Controls.Find("Marktplaats", True).Single().Text))
            ' The picker's entry is picked by its text: the template's category becomes Damesfietsen.
            host.Run(Sub(f)
                         Dim picker = DirectCast(f.NewTemplate1.Controls.Find("Marktplaats", True).Single(), ComboBox)
                         picker.SelectedIndex = Enumerable.Range(0, picker.Items.Count).First(Function(i) picker.GetItemText(picker.Items(i)) = "Fietsen en Brommers > Fietsen > Damesfietsen")
                     End Sub)
            Dim ok As Func(Of Mainform, Control) = Function(f) DirectCast(GetType(DevExpress.XtraBars.BarItemLink).GetField("Shown", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f.btnOk.Links.Single()), Control)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) If(ok(f)?.Visible, False))))
            host.Click(host.Run(ok))
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.NewTemplate1.Templates Is Nothing AndAlso f.navBarControl.Enabled)))
            Dim saved = Stored("Fiets")
            Assert.Equal("Mooie Fiets", saved.Description) ' the stand-in writes a plain paragraph as its text
            Assert.Equal("Damesfietsen", saved.PluginCategories.Single().Name)
            Assert.Single(saved.Images)
        End Using
    End Sub

    ' iCopy twice ("Copy of " until the title is free); iDelete on one row (no question), on two (No keeps them).
    <Fact>
    Public Sub CopyAndDeleteTemplates()
        Using host = Open(Ad("Fiets", "Kleur"))
            For i = 1 To 2
                SelectRows(host, "Fiets")
                host.Click(host.Form.iCopy)
                Assert.True(host.WaitFor(Function() Titles().Count = i + 1))
            Next
            Assert.Equal({"Copy of Copy of Fiets", "Copy of Fiets", "Fiets"}, Titles())
            Assert.Equal("rood", Stored("Copy of Fiets").Features.Single().Value)
            SelectRows(host, "Fiets")
            host.Click(host.Form.iDelete)
            Assert.True(host.WaitFor(Function() Titles().Count = 2))
            SelectRows(host, "Copy of Fiets", "Copy of Copy of Fiets")
            For Each reply In {"No", "Yes"}
                host.Click(host.Form.iDelete)
                Answer(host, reply)
            Next
            Assert.True(host.WaitFor(Function() Titles().Count = 0))
            Assert.True(GridCount(host, 0))
        End Using
    End Sub

    ' iImportTemplateButton (Visibility Never in the ribbon) reads a .lorvimexTemplate (No: all added) and a .csv
    ' (Yes: the stored Id is updated); another version (the mistake) gets "Version not supported".
    <Fact>
    Public Sub ImportTemplatesFromFile()
        Using host = Open(Ad("Fiets"))
            Dim id = Stored("Fiets").Id
            Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lvx-" & Guid.NewGuid().ToString("N"))).FullName
            Dim json = Path.Combine(folder, "a.lorvimexTemplate"), csv = Path.Combine(folder, "b.csv"), other = Path.Combine(folder, "c.lorvimexTemplate")
            File.WriteAllText(json, Newtonsoft.Json.JsonConvert.SerializeObject(New With {.Version = "1.0", .Templates = {New Template With {.Title = "Stoel", .Price = "5"}, New Template With {.Title = "Tafel", .Price = "7"}}}))
            File.WriteAllText(csv, New CsvExport(Of Template)({New Template With {.Id = id, .Title = "Fiets 2", .Price = "12"}, New Template With {.Title = "Kast", .Price = "30"}}.ToList()).Export())
            File.WriteAllText(other, "{""Version"":""2.0"",""Templates"":[{""Title"":""Bank""}]}")
            For Each file In {json, csv, other}
                host.Click(host.Form.iImportTemplateButton)
                Answer(host, file)
                Answer(host, If(file = csv, "Yes", "No"))
                If file = other Then Assert.Equal("Version not supported", Answer(host, "OK"))
                Assert.True(GridCount(host, If(file = json, 3, 4)))
            Next
            Assert.Equal({"Fiets 2", "Kast", "Stoel", "Tafel"}, Titles())
            Assert.Equal("12", DatabaseController.GetTemplate(id).Price)
        End Using
    End Sub

    ' A click on a template's picture opens PicturePreview with it; in the editor (two templates) BtnReplace's
    ' TemplateReplaceDescriptionText replaces a word in both descriptions, stored with btnOk.
    <Fact>
    Public Sub PicturePreviewAndReplaceText()
        Using host = Open(Ad("Fiets", picture:=True), Ad("Stoel"))
            SelectRows(host, "Fiets")
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.PictureBox1.Image IsNot Nothing)))
            host.Run(Sub(f) f.BeginInvoke(Sub() GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).
                Invoke(f.Template1.PictureBox1, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})))
            Dim preview = TryCast(host.WaitForDialog(), PicturePreview)
            Assert.Equal(4, host.Run(Function(f) preview.PictureEdit1.Image.Width))
            host.Run(Sub(f) preview.Close())

            SelectRows(host, "Fiets", "Stoel")
            host.Click(host.Form.iTemplateEdit)
            Assert.True(EditorOpen(host))
            ReplaceAndSave(host)
            Assert.True(host.WaitFor(Function() DatabaseController.GetTemplates().All(Function(t) t.Description.Contains("Nette " & t.Title) AndAlso Not t.Description.Contains("Mooie"))))
        End Using
    End Sub

    ' The grid's Marktplaza.nl and Marktplaza.be columns show each site's own category. In the editor on two
    ' templates, Next shows the first: BtnReplace changes both descriptions and btnOk keeps each its own.
    <Fact>
    Public Sub MarktplazaColumnsAndReplaceWithOneShown()
        Using host = Open(Ad("Fiets"), Ad("Stoel"))
            Dim fiets = Stored("Fiets")
            For Each site In {"Marktplaza.nl", "Marktplaza.be"}
                DatabaseController.AddAccount(New Account With {.Name = "verkoper", .Password = "pw", .Plugin = site})
                fiets.PluginCategories.Add(New PluginCategory With {.Name = "Fietsen " & site, .Plugin = site})
            Next
            DatabaseController.UpdateTemplate(fiets)
            host.Run(Sub(f) f.navItemTemplate.Links(0).PerformClick())
            SelectRows(host, "Fiets")
            Assert.Equal({"Fietsen Marktplaza.nl", "Fietsen Marktplaza.be"}, host.Run(Function(f) {"MarktplazaNl", "MarktplazaBe"}.
                Select(Function(c) f.Template1.gridTemplatesView.GetRowCellDisplayText(f.Template1.gridTemplatesView.FocusedRowHandle, c)).ToArray()))

            SelectRows(host, "Fiets", "Stoel")
            host.Click(host.Form.iTemplateEdit)
            Assert.True(EditorOpen(host))
            host.Click(host.Form.NewTemplate1.btnNext)
            ReplaceAndSave(host)
            Assert.True(host.WaitFor(Function() DatabaseController.GetTemplates().All(Function(t) t.Description.Contains("Nette " & t.Title))))
        End Using
    End Sub

    ' btnReportAd on a template: closing the comment dialog (AdReport) reports nothing, so no splash or message follows.
    <Fact>
    Public Sub ReportAdNotWhenClosed()
        Using host = Open(Ad("Fiets"))
            SelectRows(host, "Fiets")
            host.Click(host.Form.btnReportAd)
            Dim report = host.WaitForDialog()
            Assert.IsType(Of AdReport)(report)
            host.Run(Sub(f) report.DialogResult = DialogResult.Cancel)
            Assert.True(host.WaitFor(Function() Not host.Run(Function(f) report.Visible)))
            Assert.Null(host.WaitForDialog(3000))
        End Using
    End Sub

    ' iAdpackExport packs the selected templates (features, picture) into the .adpack named in the save dialog;
    ' iAdpackImport on a new database adds them; Cancel in the open dialog (the mistake) imports nothing; a SQLite
    ' error other than a constraint (a trigger reading a missing table) is shown.
    <Fact>
    Public Sub ExportAndImportAdPack()
        Dim pack = Path.Combine(Path.GetTempPath(), "lvx-" & Guid.NewGuid().ToString("N") & ".adpack")
        Using host = Open(Ad("Fiets", picture:=True), Ad("Stoel", "Kleur"))
            SelectRows(host, "Fiets", "Stoel")
            host.Click(host.Form.iAdpackExport)
            Answer(host, pack)
            Assert.True(host.WaitFor(Function() File.Exists(pack) AndAlso Not host.Run(Function(f) Application.OpenForms.Count > 1)))
        End Using
        Using host = Open()
            DatabaseController.Execute("CREATE TRIGGER Fails BEFORE INSERT ON Images BEGIN DELETE FROM Missing; END")
            host.Click(host.Form.iAdpackImport)
            Answer(host, pack)
            Assert.True(host.WaitFor(Function() MainformHost.DialogText(host.WaitForDialog()).Contains("no such table")), "shown")
            Answer(host, "OK")
            DatabaseController.Execute("DROP TRIGGER Fails")
            For Each reply In {"Cancel", pack}
                host.Click(host.Form.iAdpackImport)
                Answer(host, reply)
            Next
            Assert.True(GridCount(host, 2))
            Assert.Equal({"Fiets", "Stoel"}, Titles())
            Assert.Equal("rood", Stored("Stoel").Features.Single().Value)
            Assert.Equal(Png(), DatabaseController.GetImage(Stored("Fiets").Images.Single()))
        End Using
    End Sub

    ' iCSVImport adds a CSV's templates (Cancel: nothing), iCSVImportTitle updates the one whose title is stored,
    ' btnMagento reads a Magento product export (sku, name, description, price).
    <Fact>
    Public Sub ImportAdsFromOtherSources()
        Using host = Open(Ad("Fiets"))
            Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lvx-" & Guid.NewGuid().ToString("N"))).FullName
            Dim first = Path.Combine(folder, "a.csv"), second = Path.Combine(folder, "b.csv"), magento = Path.Combine(folder, "m.csv")
            File.WriteAllText(first, New CsvExport(Of Template)({New Template With {.Title = "Stoel", .Price = "5"}, New Template With {.Title = "Tafel", .Price = "7"}}.ToList()).Export())
            File.WriteAllText(second, New CsvExport(Of Template)({New Template With {.Title = "Fiets", .Price = "99"}, New Template With {.Title = "Bank", .Price = "50"}}.ToList()).Export())
            File.WriteAllText(magento, "sku,name,description,price" & vbLf & "K-1,Kast,<p>Eiken</p>,120" & vbLf & "L-2,Lamp,<p>Messing</p>,15" & vbLf)
            For Each run In {(host.Form.iCSVImport, "Cancel", 1), (host.Form.iCSVImport, first, 3), (host.Form.iCSVImportTitle, second, 4), (host.Form.btnMagento, magento, 6)}
                host.Click(run.Item1)
                Answer(host, run.Item2)
                Assert.True(GridCount(host, run.Item3))
            Next
            Assert.Equal({"Bank", "Fiets", "Kast", "Lamp", "Stoel", "Tafel"}, Titles())
            Assert.Equal("99", Stored("Fiets").Price)
            Assert.Equal("K-1", Stored("Kast").SKU)
        End Using
    End Sub

    ' iCSVImportTitle with a file of titles and prices sets only those columns on the stored template: its
    ' description, category, feature and picture stay.
    <Fact>
    Public Sub ImportByTitleKeepsWhatTheFileLacks()
        Using host = Open(Ad("Fiets", "Kleur", picture:=True))
            Dim csv = Path.Combine(Path.GetTempPath(), "lvx-" & Guid.NewGuid().ToString("N") & ".csv")
            File.WriteAllText(csv, "title,price" & vbLf & "Fiets,199" & vbLf & "Bank,50" & vbLf)
            host.Click(host.Form.iCSVImportTitle)
            Answer(host, csv)
            Assert.True(GridCount(host, 2))
            Dim fiets = Stored("Fiets")
            Assert.Equal("199", fiets.Price)
            Assert.Equal("<p>Mooie Fiets</p>", fiets.Description)
            Assert.Equal("Fietsen", fiets.PluginCategories.Single().Name)
            Assert.Equal("rood", fiets.Features.Single().Value)
            Assert.Equal(Png(), DatabaseController.GetImage(fiets.Images.Single()))
        End Using
    End Sub

    ' iSynchronizeGroupItems puts the selected templates into the group named after their category; one without
    ' a category gets none, and a second run adds no second copy.
    <Fact>
    Public Sub SynchronizeTemplatesIntoGroups()
        Using host = Open(Ad("Fiets"), Ad("Stoel"), New Template With {.Title = "Los", .Price = "1"})
            For i = 1 To 2
                SelectRows(host, "Fiets", "Stoel", "Los")
                host.Click(host.Form.iSynchronizeGroupItems)
                host.Run(Sub(f) f.Refresh()) ' runs after the click's (synchronous) handler
            Next
            Dim group = DatabaseController.GetGroups().Single()
            Assert.Equal("Fietsen en Brommers > Fietsen (Marktplaats)", group.Name)
            Assert.Equal(2, DatabaseController.GetGroupContent(group, True).Count)
        End Using
    End Sub

End Class
