' Fills the form's grid with ad log entries gathered from every place log when the form loads.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports Engine.Database
Imports PluginFrameWork
Imports System
Imports System.Windows.Forms

Public Class frmLog

    Private Sub frmLog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim log = DatabaseController.GetPlaceLogs(False)

        ' Flattens each place's ad logs into one list, so a place with an empty list adds no rows.
        Dim logdata = log.SelectMany(Function(x) x.AdLogs.ToList).ToList()

        Me.GridControl1.DataSource = logdata
    End Sub

End Class
