Imports System.ComponentModel
Imports Lorvimex.Common.LayoutManager
Imports NLog

Namespace Pages
Partial Public Class Template
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    'Required by the Windows Form Designer

    Private ReadOnly _log As Logger = LogManager.GetCurrentClassLogger()

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Save the layout before the components are disposed, while the grid view still holds it.
        ' This is skipped in the designer and when disposing is False.
        If disposing AndAlso Not Me.DesignMode Then
            LayoutManager.SaveGrid(gridTemplatesView, "templates.gridTemplatesView")
        End If
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

End Namespace
