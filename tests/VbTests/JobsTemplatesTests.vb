Imports System.IO
Imports System.Windows.Forms
Imports Engine.Database
Imports Lorvimex
Imports PluginFrameWork.Ads
Imports Xunit

' Issue 10, the template jobs (lorvimex.md §2: 14-18, 20, 22), run from Mainform's buttons and grid (MainformHost, Xvfb).
' The code shows Mono's own OpenFileDialog/SaveFileDialog and MsgBox: Answer types a path into the file dialog and
' presses Open/Save, or presses a MsgBox button, as a user would.
Public Class JobsTemplatesTests

    ' Answers the next window other than Mainform: a file dialog gets the path and Open/Save, else the button whose
    ' text is given is pressed (a file dialog's Cancel too). Returns the window's text (a MsgBox's message).
    Private Shared Function Answer(host As MainformHost, reply As String) As String
        Dim dialog = host.WaitForDialog()
        Assert.NotNull(dialog)
        Dim text = MainformHost.DialogText(dialog)
        host.Run(Sub(f)
                     Dim controls = AllControls(dialog).ToList()
                     Dim button = controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = reply)
                     If button Is Nothing Then
                         controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = reply
                         button = controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save")
                     End If
                     button.PerformClick()
                 End Sub)
        host.WaitFor(Function() Not host.Run(Function(f) dialog.Visible))
        Return text
    End Function

    Private Shared Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each child In AllControls(c)
                Yield child
            Next
        Next
    End Function

    Private Shared Function Titles() As List(Of String)
        Return DatabaseController.GetTemplates().Select(Function(t) t.Title).OrderBy(Function(t) t).ToList()
    End Function

    ' Mainform on a new database with a Marktplaats account: the template page opens from the navigation bar once an
    ' account is stored (LoadAccountLinks enables it), and category links are stored with that account's hash.
    Private Shared Function Open() As MainformHost
        Dim host = MainformHost.Open()
        ' Mono posts every await continuation through one static control, made on the first host's thread: make it here.
        host.Run(Sub(f)
                     Dim poster As New Control()
                     poster.CreateControl()
                     GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, poster)
                 End Sub)
        DatabaseController.AddAccount(New Account With {.Name = "verkoper", .Password = "pw", .Plugin = "Marktplaats"})
        host.Run(Sub(f) f.LoadAccountLinks())
        Return host
    End Function

    Private Shared Sub ShowTemplates(host As MainformHost)
        host.Run(Sub(f) f.navItemTemplate.Links(0).PerformClick())
    End Sub

    Private Shared Function AddTemplate(title As String, Optional feature As String = Nothing) As Template
        Dim t = New Template With {.Title = title, .Description = "<p>Mooie " & title & "</p>", .Price = "10"}
        t.PluginCategories.Add(New PluginCategory With {.Id = 1, .Name = "Fietsen", .Header = "Fietsen", .Group = "Fietsen en Brommers", .Plugin = "Marktplaats"})
        If feature IsNot Nothing Then t.Features.Add(New PluginFeatureValue With {.Name = feature, .Value = "rood", .Plugin = "Marktplaats"})
        DatabaseController.AddTemplate(t)
        Return t
    End Function

    ' Selects the grid rows with these titles, as a click (and ctrl-clicks) in the template grid does.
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

    Private Shared Function Png() As Byte()
        Using bitmap As New Drawing.Bitmap(4, 4), stream As New MemoryStream()
            bitmap.Save(stream, Drawing.Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

    Private Shared Function EditorOpen(host As MainformHost) As Boolean
        Return host.WaitFor(Function() host.Run(Function(f) f.NewTemplate1.Visible AndAlso f.NewTemplate1.Templates IsNot Nothing))
    End Function

    ' Job 14: Template page, iAdd opens the editor with a new template, btnOk saves it; a second one saved with an empty
    ' title (the mistake) makes the next new template's title "Copy of " (CreateNewTemplate keeps titles unique);
    ' btnCancel stores nothing.
    <Fact>
    Public Sub CreateTemplate()
        Using host = Open()
            ShowTemplates(host)
            For Each title In {"Fiets", ""}
                host.Click(host.Form.iAdd)
                Assert.True(EditorOpen(host))
                host.Run(Sub(f) f.NewTemplate1.Title.Text = title)
                host.Click(host.Form.btnOk)
                Assert.True(host.WaitFor(Function() Titles().Contains(title)))
            Next
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.AllTemplatesBinded.Count = 2)))
            host.Click(host.Form.iAdd)
            Assert.True(EditorOpen(host))
            Assert.Equal("Copy of ", host.Run(Function(f) f.NewTemplate1.Title.Text))
            host.Click(host.Form.btnCancel)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.AllTemplatesBinded IsNot Nothing AndAlso f.Template1.AllTemplatesBinded.Count = 2)))
            Assert.Equal({"", "Fiets"}, Titles())
        End Using
    End Sub

    ' Job 15: iTemplateEdit on two selected templates, Next shows the first, feature sync copies its feature to the
    ' other, btnOk stores both; a row double-click opens the editor for one template (price changed, saved).
    <Fact>
    Public Sub EditTemplatesAndSyncFeatures()
        Using host = Open()
            AddTemplate("Fiets", "Kleur")
            AddTemplate("Stoel")
            ShowTemplates(host)
            SelectRows(host, "Fiets", "Stoel")
            host.Click(host.Form.iTemplateEdit)
            Assert.True(EditorOpen(host))
            Assert.Equal(2, host.Run(Function(f) f.NewTemplate1.Templates.Count))
            host.Run(Sub(f) f.NewTemplate1.btnNext.PerformClick())
            Assert.True(host.Run(Function(f) f.btnSyncFeatures.Enabled))
            host.Click(host.Form.btnSyncFeaturesAdd)
            host.Click(host.Form.btnOk)
            Assert.True(host.WaitFor(Function() DatabaseController.GetTemplates().All(Function(t) t.Features.Any(Function(x) x.Name = "Kleur" AndAlso x.Value = "rood"))))

            SelectRows(host, "Stoel")
            host.Run(Sub(f) f.Template1.gridTemplates.GetType().GetMethod("OnCellMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(f.Template1.gridTemplates, {New DataGridViewCellMouseEventArgs(0, f.Template1.gridTemplatesView.FocusedRowHandle, 2, 2, New MouseEventArgs(MouseButtons.Left, 2, 2, 2, 0))}))
            Assert.True(EditorOpen(host))
            host.Run(Sub(f) f.NewTemplate1.Price.Text = "25")
            host.Click(host.Form.btnOk)
            Assert.True(host.WaitFor(Function() DatabaseController.GetTemplates().Single(Function(t) t.Title = "Stoel").Price = "25"))
        End Using
    End Sub

    ' Job 16: iCopy twice on one template ("Copy of ..." until the title is free), iDelete on one (no question) and on
    ' two (the question: No keeps them, Yes deletes).
    <Fact>
    Public Sub CopyAndDeleteTemplates()
        Using host = Open()
            AddTemplate("Fiets", "Kleur")
            ShowTemplates(host)
            For i = 1 To 2
                SelectRows(host, "Fiets")
                host.Click(host.Form.iCopy)
                Assert.True(host.WaitFor(Function() Titles().Count = i + 1))
            Next
            Assert.Equal({"Copy of Copy of Fiets", "Copy of Fiets", "Fiets"}, Titles())
            Assert.Equal("rood", DatabaseController.GetTemplates().First(Function(t) t.Title = "Copy of Fiets").Features.Single().Value)

            SelectRows(host, "Fiets")
            host.Click(host.Form.iDelete)
            Assert.True(host.WaitFor(Function() Titles().Count = 2))
            SelectRows(host, "Copy of Fiets", "Copy of Copy of Fiets")
            host.Run(Sub(f) f.BeginInvoke(Sub() f.iDelete.PerformClick()))
            Answer(host, "No")
            Assert.Equal(2, Titles().Count)
            host.Run(Sub(f) f.BeginInvoke(Sub() f.iDelete.PerformClick()))
            Answer(host, "Yes")
            Assert.True(host.WaitFor(Function() Titles().Count = 0))
            Assert.Equal(0, host.Run(Function(f) f.Template1.AllTemplatesBinded.Count))
        End Using
    End Sub

    ' Job 17: iImportTemplateButton (hidden in the ribbon, Visibility Never) reads a .lorvimexTemplate file (No: every
    ' template added) and a .csv file (Yes: the template whose Id is stored is updated, the other added); a file of
    ' another version (the mistake) is refused with "Version not supported".
    <Fact>
    Public Sub ImportTemplatesFromFile()
        Using host = Open()
            Dim stored = AddTemplate("Fiets")
            ShowTemplates(host)
            Dim folder = Path.Combine(Path.GetTempPath(), "lvx-import-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(folder)
            Dim json = Path.Combine(folder, "ads.lorvimexTemplate")
            File.WriteAllText(json, Newtonsoft.Json.JsonConvert.SerializeObject(New With {.Version = "1.0", .Templates = {New Template With {.Title = "Stoel", .Price = "5"}, New Template With {.Title = "Tafel", .Price = "7"}}}))
            Dim csv = Path.Combine(folder, "ads.csv")
            File.WriteAllText(csv, New CsvExport(Of Template)({New Template With {.Id = stored.Id, .Title = "Fiets (nieuw)", .Price = "12"}, New Template With {.Title = "Kast", .Price = "30"}}.ToList()).Export())
            Dim wrongVersion = Path.Combine(folder, "old.lorvimexTemplate")
            File.WriteAllText(wrongVersion, "{""Version"":""2.0"",""Templates"":[{""Title"":""Bank""}]}")

            For Each file In {json, csv, wrongVersion}
                host.Run(Sub(f) f.BeginInvoke(Sub() f.iImportTemplateButton.PerformClick()))
                Answer(host, file)
                Answer(host, If(file = csv, "Yes", "No"))
                If file = wrongVersion Then Assert.Equal("Version not supported", Answer(host, "OK"))
                Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.Template1.AllTemplatesBinded Is Nothing)))
            Next
            Assert.True(host.WaitFor(Function() Titles().Count = 4))
            Assert.Equal({"Fiets (nieuw)", "Kast", "Stoel", "Tafel"}, Titles())
            Assert.Equal("12", DatabaseController.GetTemplate(stored.Id).Price)
        End Using
    End Sub

    ' Job 17: a click on a template's picture opens PicturePreview with it; in the editor (two templates) BtnReplace's
    ' TemplateReplaceDescriptionText dialog replaces a word in both descriptions, stored with btnOk.
    <Fact>
    Public Sub PicturePreviewAndReplaceText()
        Using host = Open()
            Dim fiets = New Template With {.Title = "Fiets", .Description = "<p>Mooie fiets</p>", .Price = "10"}
            fiets.Images.Add(DatabaseController.SaveImage(Png()))
            DatabaseController.AddTemplate(fiets)
            AddTemplate("Stoel")
            ShowTemplates(host)
            SelectRows(host, "Fiets")
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.PictureBox1.Image IsNot Nothing)))
            host.Run(Sub(f) f.BeginInvoke(Sub() GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(f.Template1.PictureBox1, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})))
            Dim preview = TryCast(host.WaitForDialog(), PicturePreview)
            Assert.NotNull(preview)
            Assert.Equal(4, host.Run(Function(f) preview.PictureEdit1.Image.Width))
            host.Run(Sub(f) preview.Close())

            SelectRows(host, "Fiets", "Stoel")
            host.Click(host.Form.iTemplateEdit)
            Assert.True(EditorOpen(host))
            host.Run(Sub(f) f.BeginInvoke(Sub() f.NewTemplate1.BtnReplace.PerformClick()))
            Dim replace = TryCast(host.WaitForDialog(), TemplateReplaceDescriptionText)
            Assert.NotNull(replace)
            host.Run(Sub(f)
                         replace.txtOldValue.Text = "Mooie"
                         replace.txtNewValue.Text = "Nette"
                     End Sub)
            Answer(host, "OK")
            host.Click(host.Form.btnOk)
            Assert.True(host.WaitFor(Function() DatabaseController.GetTemplates().All(Function(t) t.Description.Contains("Nette") AndAlso Not t.Description.Contains("Mooie"))))
        End Using
    End Sub

    ' Job 18: iAdpackExport packs the two selected templates (with their picture) into the .adpack named in the save
    ' dialog; iAdpackImport on a new database adds them; Cancel in the open dialog (the mistake) imports nothing.
    <Fact>
    Public Sub ExportAndImportAdPack()
        Dim pack = Path.Combine(Path.GetTempPath(), "lvx-" & Guid.NewGuid().ToString("N") & ".adpack")
        Using host = Open()
            Dim fiets = New Template With {.Title = "Fiets", .Description = "<p>Mooie fiets</p>", .Price = "10"}
            fiets.Images.Add(DatabaseController.SaveImage(Png()))
            DatabaseController.AddTemplate(fiets)
            AddTemplate("Stoel", "Kleur")
            ShowTemplates(host)
            SelectRows(host, "Fiets", "Stoel")
            host.Run(Sub(f) f.BeginInvoke(Sub() f.iAdpackExport.PerformClick()))
            Answer(host, pack)
            Assert.True(host.WaitFor(Function() File.Exists(pack) AndAlso New FileInfo(pack).Length > 0 AndAlso Not host.Run(Function(f) Application.OpenForms.Count > 1)))
        End Using
        Using host = Open()
            ShowTemplates(host)
            host.Run(Sub(f) f.BeginInvoke(Sub() f.iAdpackImport.PerformClick()))
            Answer(host, "Cancel")
            Assert.Empty(Titles())
            host.Run(Sub(f) f.BeginInvoke(Sub() f.iAdpackImport.PerformClick()))
            Answer(host, pack)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.AllTemplatesBinded?.Count = 2)))
            Assert.Equal({"Fiets", "Stoel"}, Titles())
            Assert.Equal("rood", DatabaseController.GetTemplates().Single(Function(t) t.Title = "Stoel").Features.Single().Value)
            Assert.Equal(Png(), DatabaseController.GetImage(DatabaseController.GetTemplates().Single(Function(t) t.Title = "Fiets").Images.Single()))
        End Using
    End Sub

    ' Job 20: iCSVImport adds the templates of a CSV file, iCSVImportTitle updates the one whose title is stored and
    ' adds the other, btnMagento reads a Magento product export (sku, name, description, price); Cancel adds nothing.
    <Fact>
    Public Sub ImportAdsFromOtherSources()
        Using host = Open()
            AddTemplate("Fiets")
            ShowTemplates(host)
            Dim folder = Path.Combine(Path.GetTempPath(), "lvx-csv-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(folder)
            Dim first = Path.Combine(folder, "a.csv"), second = Path.Combine(folder, "b.csv"), magento = Path.Combine(folder, "m.csv")
            File.WriteAllText(first, New CsvExport(Of Template)({New Template With {.Title = "Stoel", .Price = "5"}, New Template With {.Title = "Tafel", .Price = "7"}}.ToList()).Export())
            File.WriteAllText(second, New CsvExport(Of Template)({New Template With {.Title = "Fiets", .Price = "99"}, New Template With {.Title = "Bank", .Price = "50"}}.ToList()).Export())
            File.WriteAllText(magento, "sku,name,description,price" & vbLf & "K-1,Kast,<p>Eiken</p>,120" & vbLf & "L-2,Lamp,<p>Messing</p>,15" & vbLf)

            For Each run In {(host.Form.iCSVImport, "Cancel", 1), (host.Form.iCSVImport, first, 3), (host.Form.iCSVImportTitle, second, 4), (host.Form.btnMagento, magento, 6)}
                host.Run(Sub(f) f.BeginInvoke(Sub() run.Item1.PerformClick()))
                Answer(host, run.Item2)
                Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.AllTemplatesBinded?.Count = run.Item3)))
            Next
            Assert.Equal({"Bank", "Fiets", "Kast", "Lamp", "Stoel", "Tafel"}, Titles())
            Assert.Equal("99", DatabaseController.GetTemplates().Single(Function(t) t.Title = "Fiets").Price)
            Assert.Equal("K-1", DatabaseController.GetTemplates().Single(Function(t) t.Title = "Kast").SKU)
        End Using
    End Sub

    ' Job 22: iSynchronizeGroupItems puts the selected templates into the group named after their category; a template
    ' without a category gets no group, and a second run adds no second copy.
    <Fact>
    Public Sub SynchronizeTemplatesIntoGroups()
        Using host = Open()
            AddTemplate("Fiets")
            AddTemplate("Stoel")
            DatabaseController.AddTemplate(New Template With {.Title = "Los", .Price = "1"})
            ShowTemplates(host)
            For i = 1 To 2
                SelectRows(host, "Fiets", "Stoel", "Los")
                host.Click(host.Form.iSynchronizeGroupItems)
                Assert.True(host.WaitFor(Function() DatabaseController.GetGroups().Count = 1))
            Next
            Dim group = DatabaseController.GetGroups().Single()
            Assert.Equal("Fietsen en Brommers > Fietsen (Marktplaats)", group.Name)
            Assert.Equal(2, DatabaseController.GetGroupContent(group, True).Count)
        End Using
    End Sub

End Class
