' Ribbon click handlers that start ad and group placement runs and apply text formatting, each
' forwarding a command to ButtonClicked and awaiting it through Log. Placement handlers first
' disable conflicting ribbon commands, give Runner a fresh cancellation token and reset it, then
' await the work and show any error in a message box. NavigateToAccount is enabled again whether
' the run succeeds or fails. Formatting handlers only forward their layout command.
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraBars
Imports System.Threading
Imports System.Threading.Tasks
Imports DevExpress.XtraEditors
Imports MetaDataTypes
Imports Core.Processors
Imports Engine
Imports Core.NavigationAsync
Imports Core.Contracts
Imports Core
Imports Core.SiteNavigation.Extensions
Imports Lorvimex.ExtendedControls

''' <summary>
''' Main application form partial class
''' </summary>
Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IMainRibbon, IMainRibbonListener


    ''' <summary>
    ''' Handles the place-ad button by disabling the other placement and edit commands so none can
    ''' be started mid-run, then driving the PlaceAd command.
    ''' </summary>
    Private Async Sub iPlaceAd_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iPlaceAd.ItemClick
        ButtonState(Commands.PlaceGroup, False)
        ButtonState(Commands.PlaceAd, False)
        ButtonState(Commands.Add, False)
        ButtonState(Commands.Delete, False)
        ButtonState(Commands.DeleteGroup, False)
        ButtonState(Commands.DeleteAd, False)
        ButtonState(Commands.NavigateToAccount, False)
        _log.Info("Click PlaceAd")
        ' A cancelled CancellationTokenSource cannot be reset, so each run gets a new one, and
        ' Runner is given its token before Reset and the run begin.
        CancelToken = New CancellationTokenSource()
        Runner.CancelToken = CancelToken.Token
        Runner.Reset()
        Try
            Await ButtonClicked(Commands.PlaceAd).Log()

        Catch ex As Exception
            ' An Async Sub has no caller to observe its exceptions, so failures are reported to
            ' the user here.
            MsgBox(ex.Message)
        Finally
            ' Runs after both success and failure; this handler re-enables only NavigateToAccount
            ' and leaves the other commands as it set them.
            ButtonState(Commands.NavigateToAccount, True)
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as the place-ad handler, but also disables Edit and logs the DOM-ready timeout
    ''' in effect for this run.
    ''' </summary>
    Private Async Sub iPlaceGroup_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iPlaceGroup.ItemClick
        ButtonState(Commands.PlaceGroup, False)
        ButtonState(Commands.PlaceAd, False)
        ButtonState(Commands.Add, False)
        ButtonState(Commands.Edit, False)
        ButtonState(Commands.Delete, False)
        ButtonState(Commands.DeleteGroup, False)
        ButtonState(Commands.DeleteAd, False)
        ButtonState(Commands.NavigateToAccount, False)
        _log.Info("Click PlaceGroup")
        _log.Info("DomReady delay = {0}", Core.NavigationAsync.ExtensionMethods.DomTimeout.ToString())
        Try
            Await PlaceGroup().Log()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ButtonState(Commands.NavigateToAccount, True)
        End Try

    End Sub
    ''' <summary>
    ''' iStop is enabled only while ButtonClicked is awaited, and errors are caught here so iStop is
    ''' switched off again after a failed run.
    ''' </summary>
    Private Async Function PlaceGroup() As Task
        CancelToken = New CancellationTokenSource()
        Runner.CancelToken = CancelToken.Token

        iStop.Enabled = True
        Runner.Reset()

        Try
            Await ButtonClicked(Commands.PlaceGroup).Log()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        iStop.Enabled = False

    End Function

#Region "Format Click Events (included Left, Center and Right Align)"
    ''' <summary>
    ''' Each formatting handler maps one ribbon button to its layout command.
    ''' </summary>
    Private Async Sub iBoldFontStyle_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iBoldFontStyle.ItemClick
        Await ButtonClicked(Commands.LayoutBold).Log()
    End Sub
    Private Async Sub iItalicFontStyle_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iItalicFontStyle.ItemClick
        Await ButtonClicked(Commands.LayoutItalic).Log()
    End Sub
    Private Async Sub iUnderlinedFontStyle_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iUnderlinedFontStyle.ItemClick
        Await ButtonClicked(Commands.LayoutUnderline).Log()
    End Sub
    Private Async Sub iLeftTextAlign_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iLeftTextAlign.ItemClick
        Await ButtonClicked(Commands.LayoutAlignLeft).Log()
    End Sub
    Private Async Sub iCenterTextAlign_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iCenterTextAlign.ItemClick
        Await ButtonClicked(Commands.LayoutAlignCenter).Log()
    End Sub
    Private Async Sub iRightTextAlign_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iRightTextAlign.ItemClick
        Await ButtonClicked(Commands.LayoutAlignRight).Log()
    End Sub
#End Region


End Class
