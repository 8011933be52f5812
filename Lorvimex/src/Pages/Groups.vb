' Holds the state of a WinForms page that implements IMainRibbonListener: grid columns and layout
' splitters, binding lists for group contents and an ad log, the ribbon, the current category and
' two lists of long ids. On disposal it passes each of its four grid views to
' LayoutManager.SaveGrid under a fixed key, then releases the designer component container and the
' base control.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports NLog
Imports PluginFrameWork
Imports PluginFrameWork.Ads
Imports DevExpress.XtraEditors.Repository

Namespace Pages
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Groups
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents fields are declared here but are not created in this file, so they stay
    ''' Nothing until InitializeComponent runs.
    ''' </summary>
    Friend WithEvents butClearSelection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colRowNum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEventName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEventEvent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents colAdGroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAdHeader As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAdsRow As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SplitterItem2 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents SplitterItem3 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGroupPlugins As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProgress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repProgressPicture As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit

    ''' <summary>
    ''' This list is not instantiated here, unlike _adLog, which starts as an empty list.
    ''' </summary>
    Private _allContent As BindingList(Of GroupContents)
    Private _adLog As New BindingList(Of AdLog)
    Private _ribbon As IMainRibbon
    Private _currentAd As PluginCategory
    Private _log As Logger = LogManager.GetCurrentClassLogger

    ''' <summary>
    ''' Both id lists start empty.
    ''' </summary>
    Private _adsPlacingIds As New List(Of Long)
    Private _adsPendingIds As New List(Of Long)
    ''' <summary>
    ''' Usado para manter controle de CRTL/SHIFT/Ambos
    ''' que é precisado em algumas funções que trabalham 
    ''' com o grid SELECIONADO
    ''' </summary>
    ''' <remarks></remarks>
    Private downHitInfo As GridHitInfo = Nothing

    ''' <summary>
    ''' InitializeComponent must run first, because the grid views that Dispose saves come from it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The layouts are saved only on an explicit dispose outside the designer, so a finalizer
        ' pass or a design-time host never writes them.
        If disposing AndAlso Not DesignMode Then
            ' Each key is distinct, so each view's layout is kept apart from the other three.
            LayoutManager.SaveGrid(gridViewAds, "groups.gridViewAds")
            LayoutManager.SaveGrid(gridViewContents, "groups.gridViewContents")
            LayoutManager.SaveGrid(gridViewGroups, "groups.gridViewGroups")
            LayoutManager.SaveGrid(gridViewLog, "groups.gridViewLog")
        End If

        ' The Finally block ensures MyBase.Dispose runs even if disposing the component container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

End Class
End Namespace
