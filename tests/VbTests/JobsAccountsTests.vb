Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports Engine.Database
Imports Lorvimex
Imports PluginFrameWork.Ads
Imports Xunit

' Jobs of issue 10 run from Mainform's buttons and grids (MainformHost, Xvfb): accounts, profiles, preferences,
' run SQL, the placing log, scheduled tasks, licence info, donate credits, help, send the log.
Public Class JobsAccountsTests

    ' Types a value into a grid cell as a user does (DataGridView edit: validating, then the value changed events).
    Private Shared Sub EditCell(grid As GridControl, row As Integer, field As String, value As String)
        Dim column = grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) DirectCast(c.Tag, GridColumn).FieldName = field)
        grid.CurrentCell = grid.Rows(row).Cells(column.Index)
        grid.BeginEdit(True)
        grid.EditingControl.Text = value
        grid.EndEdit()
    End Sub

    Private Shared Function Dialog(host As MainformHost) As String
        Dim shown = host.WaitForDialog()
        If shown Is Nothing Then Return Nothing
        host.Run(Sub(f) shown.Close())
        Return MainformHost.DialogText(shown)
    End Function

    <Fact>
    Public Sub AccountsAddEditDeleteOnePerSite()
        Using host = MainformHost.Open()
            host.Run(Sub(f) f.navItemAccount.Links(0).PerformClick())
            For i = 1 To 5
                host.Click(host.Form.iAdd)
            Next
            Dim accounts = Function() DatabaseController.GetAccounts(0)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Accounts1.GridViewAccounts.DataRowCount) = 4))
            ' One account per site: the fifth click finds no free site and adds nothing.
            Assert.Equal(4, accounts().Count)
            Assert.Equal(4, accounts().Select(Function(a) a.Plugin).Distinct().Count())
            Assert.Equal({"New account", "Copy of New account"}, accounts().Take(2).Select(Function(a) a.Name))

            host.Run(Sub(f) EditCell(f.Accounts1.GridAccounts, 0, "Name", "jan@example.nl"))
            Assert.Equal("jan@example.nl", accounts()(0).Name)
            ' A second account for a site is refused while editing (the page says so) and not stored.
            Dim site = accounts()(0).Plugin
            host.Form.BeginInvoke(New Action(Sub() EditCell(host.Form.Accounts1.GridAccounts, 1, "Plugin", site)))
            Assert.Contains("maar 1 account", Dialog(host))
            Assert.NotEqual(site, accounts()(1).Plugin)

            host.Run(Sub(f) f.Accounts1.GridViewAccounts.FocusedRowHandle = 0)
            host.Click(host.Form.iDelete)
            Assert.True(host.WaitFor(Function() accounts().Count = 3))
            Assert.DoesNotContain(accounts(), Function(a) a.Name = "jan@example.nl")
        End Using
    End Sub

End Class
