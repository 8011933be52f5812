' Holds the state of a Windows Forms user control that implements the main-ribbon listener: bound
' template and ad-log lists, the selected and displayed templates, and a task with a cancellation
' source for picture loading.
Imports System.Collections.Generic
Imports Engine.Core.Extensions
Imports Lorvimex.Helpers
Imports PluginFrameWork.Html
Imports Microsoft.Win32
Imports System.Net.Mail
Imports PluginFrameWork.Ads
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider

Namespace Pages
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Template
	Inherits System.Windows.Forms.UserControl
	Implements IMainRibbonListener

	Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' As a BindingList, it raises ListChanged notifications to any control bound to it.
  ''' </summary>
  Public AllTemplatesBinded As System.ComponentModel.BindingList(Of PluginFrameWork.Ads.Template)
  Private _ribbon As IMainRibbon
  Dim _selectedTemplates As List(Of PluginFrameWork.Ads.Template)

  Private outDatedIds As List(Of Integer)
  Private _adLog As System.ComponentModel.BindingList(Of PluginFrameWork.Ads.AdLog)
  Private ParentFormClosing As System.ComponentModel.CancelEventHandler
  Private bmp As Bitmap
  ''' <summary>
  ''' A CancellationTokenSource stays cancelled once cancelled, so restarting work needs a new
  ''' instance.
  ''' </summary>
  Private _picturesCancellationToken As System.Threading.CancellationTokenSource
  Private _picLoader As Task
  Private _displayedTemplate As PluginFrameWork.Ads.Template
  Private isLoading As Boolean
  Private inFilterRow As Boolean
End Class
End Namespace
