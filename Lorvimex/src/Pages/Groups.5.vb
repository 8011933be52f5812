' Runs placement and deletion of the contents of the selected groups and handles drag, click and
' unbound-column events on this page's grids. DeleteGroup and PlayGroup both show the main form's
' browser tab, give a fresh cancellation token to both Mainform and Runner, and flatten the
' selected groups' contents into one list. Their progress callbacks move each content id from the
' pending set to the placing set, then drop it and append a log entry. Dropping content onto a
' group moves it there in the database, and double-clicking a log row selects the matching group
' and content.
Imports System.Threading
Imports Lorvimex.My.Resources
Imports Core.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports Lorvimex.Extensions
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Engine
Imports Engine.Database
Imports PluginFrameWork
Imports PluginFrameWork.Ads
Imports System.ComponentModel
Imports System.Drawing
Imports System.Threading.Tasks
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports Lorvimex.DevexpressExtensionMethods
Imports Lorvimex.DataExtensions

Namespace Pages
Partial Public Class Groups
	Inherits System.Windows.Forms.UserControl
	Implements IMainRibbonListener

	Public Class NamedStorage
		Public Property Name As String
		Public Property PluginObjects As List(Of Ads.PluginCategory)
	End Class

	Public Class PaidAd
		Public Property Id As Integer
		Public Property Title As String
		Public Property Plugin As String
		Public Property Category As String
		Public Property Price As String
		Public Property PriceInfo As String
		Public Property FreeAds As Integer
	End Class

	Private Async Function DeleteGroup() As Task
		Try
			Mainform.JustShow = True
			Mainform.SetVisiblePage(Mainform.BrowserTabStrip, True)
			' Mainform and Runner get the same token, so cancelling through the main form also
			' stops the running job.
			Mainform.CancelToken = New CancellationTokenSource()
			Runner.CancelToken = Mainform.CancelToken.Token
			Dim browser As IWebView = Mainform.Browser2
			Dim groupsToDelete As List(Of Ads.Group) = Me.GetSelectedGroups
			' Only Browser2 is handed to the runner, wrapped as a one-item list; ReplaceBrowser
			' receives any browser the runner reports.
			Await Runner.DeleteContent(New Progress(Of IWebView)(AddressOf ReplaceBrowser), Me.GetSelectedGroups.SelectMany(Function(group) group.Contents).ToList(), (New IWebView() {browser}).ToList(), New Progress(Of ContentResult)(AddressOf DeleteGroupProgress), Mainform.CancelToken.Token)
		Catch ex As Exception
			MsgBox(ex.Message)
		Finally
			' Runs on success, error or cancellation, so the page always returns from the browser
			' tab.
			Mainform.SetVisiblePage(Me, False)
		End Try
	End Function


	Private Async Function PlayGroup() As Task(Of Boolean)
		Mainform.DebugMode = True
		_adLog.Clear()
		Mainform.JustShow = True
		Mainform.SetVisiblePage(Mainform.BrowserTabStrip, True)
		Mainform.CancelToken = New CancellationTokenSource()
		Runner.CancelToken = Mainform.CancelToken.Token
		Dim contentToPlay = Me.GetSelectedGroups.SelectMany(Function(group) group.Contents).ToList()
		' Ids are marked pending before the run so PlayGroupProgress can move each one to placing
		' as it starts.
		_adsPendingIds.AddRange(contentToPlay.Select(Function(x) x.Id).ToList())
		' Both splash checks use the same flag, so the splash is closed only when it was opened.
		If Mainform.DebugMode = False Then
			Mainform.SetVisiblePage(Me, True)
			Mainform.ShowSplash(Mainform)
			Mainform.SetSplashText("Advertenties aan het plaatsen")
		End If


		Dim contentResult = Await PlaceGroup(contentToPlay, New Progress(Of ContentResult)(AddressOf PlayGroupProgress))

		If Mainform.DebugMode = False Then
			Mainform.CloseSplash()
		End If
		' After the run the page comes back, both grids reload, the taskbar progress resets to 0
		' of 0, and Selectgroup reloads the current selection.
		Mainform.SetVisiblePage(Me, True)
		Mainform.JustShow = False
		Me.gridLog.RefreshDataSource()

		Me.gridContent.RefreshDataSource()
		Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressValue(0, 0)
		Me.Selectgroup()
		Return contentResult
	End Function

	Private Sub gridGroups_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles gridGroups.DragDrop
		Dim source As GridControl = TryCast(sender, GridControl)
		Dim targetView As GridView = TryCast(source.MainView, DevExpress.XtraGrid.Views.Grid.GridView)
		Dim dataList As List(Of GroupContents) = TryCast(e.Data.GetData(GetType(List(Of GroupContents))), List(Of GroupContents))
		' Drop coordinates come in screen space and are converted to the grid's client space
		' before the hit test.
		Dim hitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = targetView.CalcHitInfo(source.PointToClient(New Point(e.X, e.Y)))
		' A drop onto an already selected group row does nothing; a drop outside any row exits on
		' the null group.
		If Not gridViewGroups.GetSelectedRows().Contains(hitInfo.RowHandle) Then
			Dim group As Ads.Group = gridViewGroups.GetRow(hitInfo.RowHandle)
			If group Is Nothing Then Exit Sub
			For Each content In dataList
				' Removal happens while GroupId still holds the old group, before it is changed
				' and re-added under the target group.
				DatabaseController.DeleteContentFromGroup(content)
				content.GroupId = group.Id
				DatabaseController.AddContentToGroup(content)
				_allContent.Remove(content)
			Next
			gridViewContents.RefreshData()
		End If
	End Sub

	Private Sub gridViewLog_RowClick(sender As Object, e As RowClickEventArgs) Handles gridViewLog.RowClick
		' Only a double click acts; a non-numeric group id skips everything, and any exception is
		' discarded.
		If e.Clicks = 2 Then
			Try
				Dim g As AdLog = gridViewLog.SelectedRow(Of AdLog)()
				Dim groupId As String = g.LorvimexGroupId
				Dim id As Integer = 0
				If Integer.TryParse(groupId, id) Then
					Me.gridViewGroups.UnselectRow(Me.gridViewGroups.FocusedRowHandle)
					Dim focusedGroup As Ads.Group = DirectCast(gridGroups.DataSource, List(Of Ads.Group)).FirstOrDefault(Function(x) x.Id = id)
					Dim rowindex = Me.gridViewGroups.DataSource.IndexOf(focusedGroup)
					Me.gridViewGroups.SelectRow(Me.gridViewGroups.GetRowHandle(rowindex))
					Me.gridViewGroups.FocusedRowHandle = Me.gridViewGroups.GetRowHandle(rowindex)
					' Selectgroup reloads the contents grid for the new group before the matching
					' content row is looked up.
					Selectgroup()
					Me.gridViewContents.UnselectRow(Me.gridViewContents.FocusedRowHandle)
					' Content is matched by comparing RelatedAd with the log entry's AdId
					' converted to text.
					Dim focusedContent As GroupContents = DirectCast(gridContent.DataSource, BindingList(Of GroupContents)).FirstOrDefault(Function(x) x.RelatedAd = g.AdId.ToString())
					Dim rowindexContent = Me.gridViewContents.DataSource.IndexOf(focusedContent)
					Me.gridViewContents.SelectRow(Me.gridViewContents.GetRowHandle(rowindexContent))
					Me.gridViewContents.FocusedRowHandle = Me.gridViewContents.GetRowHandle(rowindexContent)
				End If
			Catch ex As Exception
			End Try
		End If
	End Sub

	Private Sub gridViewGroups_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles gridViewGroups.CustomUnboundColumnData
		If colGroupPlugins.Visible = False Then Exit Sub
		If e.Column.FieldName.Equals("colGroupPlugins") AndAlso e.IsGetData Then
			Dim group = DirectCast(e.Row, Ads.Group)
			' Takes the first name in GetPluginNames order that any content uses, e.g. names A and
			' B with contents only in B gives B; with no match the value stays unset.
			Dim pluginname = Plugins.GetPluginNames.FirstOrDefault(Function(f) group.Contents.Any(Function(z) z.Category.Plugin = f))
			If pluginname IsNot Nothing Then
				e.Value = pluginname
			End If
		End If
	End Sub

	Private Sub GridViewContents_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles gridViewContents.CustomUnboundColumnData

	End Sub


	Private Sub DeleteGroupProgress(e As ContentResult)
		' The contents grid is redrawn on every report so rows show their current pending or
		' placing state.
		Me.gridViewContents.LayoutChanged()
		If e.Starting Then
			_adsPendingIds.Remove(e.Content.Id)
			_adsPlacingIds.Add(e.Content.Id)
		Else
			_adsPlacingIds.Remove(e.Content.Id)
			_adsPendingIds.Remove(e.Content.Id)
			' A finished item leaves both sets and gets a log entry holding its result and reason.
			_adLog?.Add(AdLog.CreateNew(e.Content, e.Result, e.Reason))
		End If
	End Sub
	''' <summary>
	''' Same bookkeeping as DeleteGroupProgress, used for placement runs.
	''' </summary>
	Private Sub PlayGroupProgress(e As ContentResult)
		Me.gridViewContents.LayoutChanged()
		If e.Starting Then
			_adsPendingIds.Remove(e.Content.Id)
			_adsPlacingIds.Add(e.Content.Id)
		Else
			_adsPlacingIds.Remove(e.Content.Id)
			_adsPendingIds.Remove(e.Content.Id)
			_adLog?.Add(AdLog.CreateNew(e.Content, e.Result, e.Reason))
		End If
	End Sub
End Class
End Namespace
