Imports Engine
Imports System.Data.SQLite
Imports System.IO
Imports PluginFrameWork
Imports System.Threading
Imports Engine.Database
Imports Lorvimex.DatabaseController
Imports Lorvimex.PublicationForms
Imports Engine.Database.DatabaseController
Imports Lorvimex.SQLitePublicationProvider
Imports Microsoft.Win32.TaskScheduler
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar
Imports System.Deployment.Application
Imports Lorvimex.DatabaseController.CustomerDbController
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports Core.AutoBackup
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic
Imports System.Web
Imports Squirrel
Imports DevExpress.XtraSpreadsheet.Model
Imports NLog
Imports System.Threading.Tasks
Imports System.Security.Cryptography
Imports DevExpress.Parser

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IMainRibbon, IMainRibbonListener

    Public Enum ShowWindowCommands As Integer
        ''' <summary>
        ''' Hides the window and activates another window.
        ''' </summary>
        Hide = 0
        ''' <summary>
        ''' Activates and displays a window. If the window is minimized or 
        ''' maximized, the system restores it to its original size and position.
        ''' An application should specify this flag when displaying the window 
        ''' for the first time.
        ''' </summary>
        Normal = 1
        ''' <summary>
        ''' Activates the window and displays it as a minimized window.
        ''' </summary>
        ShowMinimized = 2
        ''' <summary>
        ''' Maximizes the specified window.
        ''' </summary>
        Maximize = 3
        ''' <summary>
        ''' Activates the window and displays it as a maximized window.
        ''' </summary>       
        ShowMaximized = 3
        ''' <summary>
        ''' Displays a window in its most recent size and position. This value 
        ''' is similar to Normal, except 
        ''' the window is not actived.
        ''' </summary>
        ShowNoActivate = 4
        ''' <summary>
        ''' Activates the window and displays it in its current size and position. 
        ''' </summary>
        Show = 5
        ''' <summary>
        ''' Minimizes the specified window and activates the next top-level 
        ''' window in the Z order.
        ''' </summary>
        Minimize = 6
        ''' <summary>
        ''' Displays the window as a minimized window. This value is similar to
        ''' ShowMinimized, except the 
        ''' window is not activated.
        ''' </summary>
        ShowMinNoActive = 7
        ''' <summary>
        ''' Displays the window in its current size and position. This value is 
        ''' similar to Show, except the 
        ''' window is not activated.
        ''' </summary>
        ShowNA = 8
        ''' <summary>
        ''' Activates and displays the window. If the window is minimized or 
        ''' maximized, the system restores it to its original size and position. 
        ''' An application should specify this flag when restoring a minimized window.
        ''' </summary>
        Restore = 9
        ''' <summary>
        ''' Sets the show state based on the SW_* value specified in the 
        ''' STARTUPINFO structure passed to the CreateProcess function by the 
        ''' program that started the application.
        ''' </summary>
        ShowDefault = 10
        ''' <summary>
        ''' Windows 2000/XP: Minimizes a window, even if the thread 
        ''' that owns the window is not responding. This flag should only be 
        ''' used when minimizing windows from a different thread.
        ''' </summary>
        ForceMinimize = 11
    End Enum
End Class

''' <summary>
''' Captures the status caption when created and puts it back on Dispose, so a Using block
''' restores the previous text even if the work inside throws.
''' </summary>
Public Class StatusBar
    Implements IDisposable
    Private disposedValue As Boolean
    Private _caption As String
    Sub New()
        _caption = Mainform.siStatus.Caption
    End Sub

    ''' <summary>
    ''' String.Format throws FormatException when the text names a placeholder index with no
    ''' matching value.
    ''' </summary>
    Sub SetText(value As String, ParamArray values() As Object)
        SetText(String.Format(value, values))
    End Sub

    Sub SetText(value As String)
        Mainform.siStatus.Caption = value
        ' Refresh draws the new text before the caller continues, so it can show during work
        ' that keeps the UI thread busy.
        Mainform.siStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Progress of a database backup (pages copied, pages left, total pages): shown as a percentage.
    ''' True lets the backup go on.
    ''' </summary>
    Function OnProgressChanged(pages As Integer, remainingPages As Integer, totalPages As Integer) As Boolean
        SetText("Backup: {0}%", If(totalPages = 0, 100, (totalPages - remainingPages) * 100 \ totalPages))
        Return True
    End Function

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the first Dispose restores the caption, and nothing restores it without
        ' Dispose.
        If Not Me.disposedValue Then
            If disposing Then
                Mainform.siStatus.Caption = _caption
            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class


''' <summary>
''' Same pattern as StatusBar, but for the info caption.
''' </summary>
Public Class InfoBar
    Implements IDisposable
    Private disposedValue As Boolean
    Private _caption As String
    Sub New()
        _caption = Mainform.siInfo.Caption
    End Sub

    Sub SetText(value As String, ParamArray values() As Object)
        SetText(String.Format(value, values))
    End Sub

    Sub SetText(value As String)
        Mainform.siInfo.Caption = value
        Mainform.siInfo.Refresh()
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Mainform.siInfo.Caption = _caption
            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class

Public Class LayoutManager
    ''' <summary>
    ''' Holds each view's layout from before any stored layout was loaded, which is what
    ''' RestoreGrid goes back to. Entries are never removed, so views and their streams stay
    ''' referenced.
    ''' </summary>
    Private Shared _grids As New Dictionary(Of GridView, MemoryStream)

    Public Shared Sub LoadGrid(view As GridView, setting As String)
        Dim storedLayout As Stream
        ' The snapshot must be taken before RestoreLayoutFromStream below, or the saved
        ' default would be the stored layout instead of the designed one.
        If Not _grids.ContainsKey(view) Then
            Dim stream As New MemoryStream
            view.SaveLayoutToStream(stream)
            _grids.Add(view, stream)
        End If

        storedLayout = Engine.Database.DatabaseController.GetSetting(setting, "", False).ToStream
        ' An empty setting gives an empty stream, and the view keeps its current layout.
        If storedLayout.Length > 0 Then
            ' Stored layouts saved under another LayoutVersion are refused, so a layout from
            ' an older column set is not applied.
            Dim handler = Sub(sender As Object, e As LayoutAllowEventArgs)
                              If (CType(e, LayoutUpgradeEventArgs).PreviousVersion <> view.OptionsLayout.LayoutVersion) Then
                                  e.Allow = False
                              Else
                                  e.Allow = True
                              End If
                          End Sub
            AddHandler view.BeforeLoadLayout, handler
            view.RestoreLayoutFromStream(storedLayout)
            ' Removing the handler keeps the version check limited to this one load.
            RemoveHandler view.BeforeLoadLayout, handler
        End If
        storedLayout.Dispose()
    End Sub

    Public Shared Sub SaveGrid(view As GridView, setting As String)
        ' Any failure leaves the previous setting in place and is not reported to the caller.
        Try
            Dim stream As New MemoryStream
            view.SaveLayoutToStream(stream)
            Engine.Database.DatabaseController.SaveSetting(setting, stream.ConvertToString(), False)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub RestoreGrid(view As GridView)
        If _grids.ContainsKey(view) Then
            Dim stream As MemoryStream = _grids(view)
            ' The cached stream is read again on every restore and a read leaves it at its
            ' end, so it must be rewound. Views never passed to LoadGrid are left unchanged.
            stream.Position = 0
            view.RestoreLayoutFromStream(stream)
        End If
    End Sub
End Class

Public Module DevexpressExtensionMethods

    <Extension()>
    Public Function ScreenBounds(value As XtraNavBar.NavBarItemLink) As System.Drawing.Rectangle
        Dim navBar As XtraNavBar.NavBarControl = value.Item.NavBar
        Dim clientRect = navBar.ClientRectangle
        Dim bounds = navBar.RectangleToScreen(navBar.ClientRectangle)
        Dim top As Integer = 0
        ' Probes every 10 pixels down the middle of the nav bar to find the link's top. For
        ' example, client top 0, hit at y = 30 and nav bar screen top 200 give top = 230. If
        ' no probe hits the link, top stays 0.
        For y = clientRect.Top To clientRect.Bottom Step 10
            Dim info = navBar.CalcHitInfo(New Point(clientRect.Width \ 2 + clientRect.Left, y))
            If info.InLink AndAlso info.Link.ItemName = value.ItemName Then
                top = y + bounds.Top
                Exit For
            End If
        Next
        Return New Drawing.Rectangle(bounds.Left, top, bounds.Width, 50)
    End Function


    <Extension()>
    Public Function SelectedRows(Of T)(view As GridView) As List(Of T)
        ' Rows come in the order GetSelectedRows returns. An empty selection gives an empty
        ' list, and a row not of type T makes CType throw.
        Return view.GetSelectedRows().Select(Function(row) CType(view.GetRow(row), T)).ToList
    End Function

    <Extension()>
    Public Function SelectedRow(Of T)(view As GridView) As T
        ' Uses only the first selected handle. With no selection it returns the default of T.
        If view.SelectedRowsCount > 0 Then
            Return view.GetRow(view.GetSelectedRows()(0))
        Else
            Return Nothing
        End If
    End Function


    <Extension()>
    Public Function SelectedRowByHandle(Of T)(view As GridView, rowHandle As Integer) As T
        ' Does not check whether the handle is selected.
        Return view.GetRow(rowHandle)
    End Function

    <Extension()>
    Public Function ReadAllText(zip As ZipFile, filename As String) As String
        Dim entry As ZipEntry = zip.GetEntry(filename)
        Dim result As String = ""
        ' Disposing the reader also closes the entry's input stream.
        Using reader As StreamReader = New StreamReader(zip.GetInputStream(entry))
            result = reader.ReadToEnd
        End Using
        Return result
    End Function

    <Extension>
    Public Function AsTask(cancellationToken As Threading.CancellationToken) As Threading.Tasks.Task
        Dim task = New Threading.Tasks.TaskCompletionSource(Of Object)()
        ' A token that is already cancelled runs the callback at once, so the task comes back
        ' cancelled. A token that can never be cancelled gives a task that never completes.
        cancellationToken.Register(Sub() task.TrySetCanceled())
        Return task.Task
    End Function

End Module


Public Class Language
    Public Sub New(displayName As String, code As String)
        Me.DisplayName = displayName
        Me.Code = code
    End Sub

    Public Property DisplayName As String
    Public Property Code As String

    ''' <summary>
    ''' List and combo controls show the display name rather than the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return DisplayName
    End Function

End Class


''' <summary>
''' Suppresses every tooltip: the show and active-object hooks do nothing and no tool window is
''' created.
''' </summary>
Public Class CustomToolTipController
    Inherits ToolTipController


    Public Sub New(ByVal container As ComponentModel.IContainer)
        MyBase.New(container)
    End Sub

    Public Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Sub OnBeforeShow(ByVal e As ToolTipControllerShowEventArgs)
    End Sub

    Protected Overrides Function CreateToolWindow() As Utils.Win.ToolTipControllerBaseWindow
        Return Nothing
    End Function
    Protected Overrides Sub ActiveObjectChanged(ByVal prevControl As System.Windows.Forms.Control, ByVal prevObject As Object)
    End Sub
End Class
