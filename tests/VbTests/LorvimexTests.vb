Imports System.IO
Imports Engine.Database
Imports Lorvimex
Imports PluginFrameWork.Ads
Imports Xunit

' Lorvimex's own helpers, behind the licence check: databases are made from the shipped schema (lorvimex.sql)
' and connected with DatabaseController.SetConnectionString.
Public Class LorvimexTests

    ''' <summary>
    ''' Each call makes a uniquely named SQLite file in the temp folder and runs the shipped
    ''' lorvimex.sql on it; the connection points at the file from the latest call.
    ''' </summary>
    Private Shared Sub NewDatabase()
        Dim file = Path.Combine(Path.GetTempPath(), "lvx-" & Guid.NewGuid().ToString("N") & ".db")
        DatabaseController.SetConnectionString("data source=" & file, Factory.DatabaseType.Sqlite)
        DatabaseController.Execute(IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lorvimex.sql")))
    End Sub

    Private Shared Function AdsCount() As Long
        ' COUNT(*) comes back as an Object; CLng makes it comparable with the Long literals in the
        ' asserts.
        Return CLng(DatabaseController.ExecuteResult("SELECT COUNT(*) FROM ADS"))
    End Function

    <Fact>
    Public Sub DatabaseUpdatesRunEachPendingUpdateOnce()
        NewDatabase()
        ' The shipped schema is at revision 63: nothing to do.
        Dim ran As New List(Of Integer)
        ' The callback receives each update's text and number; only the number is recorded, so the
        ' list shows which updates ran and in what order.
        Updates.DatabaseUpdates.Process(Sub(text, number) ran.Add(number))
        Assert.Empty(ran)

        ' A database at revision 61 gets Update62 and Update63 (each removes the bare ads), in order.
        DatabaseController.SaveGlobalSetting("revision", "61")
        ' Of these two bare ads, the test expects exactly one to remain after Update62 and
        ' Update63.
        DatabaseController.Execute("INSERT INTO ADS (PLUGINNAME, HIDDEN) VALUES ('Marktplaats', 0); INSERT INTO ADS (PLUGINNAME, HIDDEN) VALUES ('Marktplaats', 1);")
        Updates.DatabaseUpdates.Process(Sub(text, number) ran.Add(number))
        Assert.Equal({62, 63}, ran)
        Assert.Equal("63", DatabaseController.GetGlobalSetting("revision", ""))
        Assert.Equal(1L, AdsCount())

        ' A second run changes nothing.
        ran.Clear()
        ' An ad added at revision 63 is left alone, because no update runs: 1 + 1 = 2.
        DatabaseController.Execute("INSERT INTO ADS (PLUGINNAME, HIDDEN) VALUES ('Marktplaats', 0);")
        Updates.DatabaseUpdates.Process(Sub(text, number) ran.Add(number))
        Assert.Empty(ran)
        Assert.Equal(2L, AdsCount())
    End Sub

    <Fact>
    Public Sub CsvExportAndImportRoundTrip()
        ' The first template holds the cases a CSV writer must quote or encode (a comma and quotes
        ' in the title, CRLF in the description, a decimal comma, and lists of images and
        ' categories), while the second leaves most fields unset.
        Dim templates As New List(Of Template) From {
            New Template With {.Id = 7, .Title = "Fiets, ""rood""", .Description = "<p>Regel 1" & vbCrLf & "Regel 2</p>", .Price = "12,50",
                .Paypal = True, .Condition = Condition.Used, .Images = New List(Of String) From {"abc", "def"},
                .PluginCategories = New List(Of PluginCategory) From {New PluginCategory With {.Id = 3, .Name = "Fietsen", .Plugin = "Marktplaats"}}},
            New Template With {.Id = 8, .Title = "Stoel"}}

        Dim csv = New CsvExport(Of Template)(templates).Export()
        Dim back = New CsvImport(Of Template)().Import(csv)

        Assert.Equal(2, back.Count)
        Assert.Equal(templates(0).Title, back(0).Title)
        Assert.Equal(templates(0).Description, back(0).Description)
        Assert.Equal("12,50", back(0).Price)
        Assert.True(back(0).Paypal)
        Assert.Equal(Condition.Used, back(0).Condition)
        Assert.Equal({"abc", "def"}, back(0).Images)
        Assert.Equal("Fietsen", back(0).PluginCategories.Single.Name)
        Assert.Equal(8L, back(1).Id)
        Assert.Equal("Stoel", back(1).Title)
        ' An unset Description must come back as Nothing rather than an empty string.
        Assert.Null(back(1).Description)
    End Sub

    <Fact>
    Public Sub UndoRestoresOnDisposeWithoutCommit()
        ' Push records each variable's current value with a setter; disposing without Commit puts
        ' "a" and 1 back through those setters, and OnFinal runs once.
        Dim first = "a", second = 1, finals = 0
        Using unit As New Undo()
            unit.Push(first, Sub(v) first = v)
            unit.Push(second, Sub(v) second = v)
            unit.OnFinal = Sub() finals += 1
            first = "b"
            second = 2
        End Using
        Assert.Equal("a", first)
        Assert.Equal(1, second)
        Assert.Equal(1, finals)
    End Sub

    <Fact>
    Public Sub UndoKeepsTheValuesAfterCommit()
        ' After Commit, Dispose leaves "b" in place, yet OnFinal still runs exactly once.
        Dim value = "a", finals = 0
        Using unit As New Undo()
            unit.Push(value, Sub(v) value = v)
            unit.OnFinal = Sub() finals += 1
            value = "b"
            unit.Commit()
        End Using
        Assert.Equal("b", value)
        Assert.Equal(1, finals)
    End Sub
End Class
