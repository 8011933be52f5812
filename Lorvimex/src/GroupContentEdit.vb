Imports Engine.Database
Imports PluginFrameWork.Ads

''' <summary>
''' Edits the group contents selected on the Groups page (set in Items before the form is made): OK saves each
''' item's place flag.
''' </summary>
Public Class GroupContentEdit
    Public Shared Property Items As List(Of GroupContents)

    Private Sub GroupContentEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gridContents.DataSource = If(Items, New List(Of GroupContents))
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        gridViewContents.PostEditor()
        For Each item In If(Items, New List(Of GroupContents))
            DatabaseController.UpdatePlace(item)
        Next
    End Sub
End Class
