' Declares part of a designer-generated user control that listens to the main ribbon, holding a
' drop-down button, a plugin category and two grid-related event handler delegates.
Imports System.ComponentModel
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports PluginFrameWork.Ads
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraLayout
Imports DevExpress.XtraSpreadsheet
Imports PluginFrameWork
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Text.RegularExpressions
Imports Lorvimex.Extensions
Imports System.ComponentModel.Design
Imports Lorvimex.Products
Imports System.Resources
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NewTemplate 'uc
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    ''' <summary>
    ''' Container for designer-created components that need disposal along with the control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles DropDownButton1 receive its events.
    ''' </summary>
    Friend WithEvents DropDownButton1 As DevExpress.XtraEditors.DropDownButton

    Private _multipleRowsPluginCategory As PluginCategory
    ''' <summary>
    ''' Keeping the delegate instance allows the same handler to be detached later with
    ''' RemoveHandler.
    ''' </summary>
    Private queryPopup As CancelEventHandler
    Private customDisplayText As CustomColumnDisplayTextEventHandler

End Class
