' Part of the NewTemplate user control. It exposes its twenty-four numbered preview buttons and
' twenty-four numbered clear buttons as ordered sequences, so other code can loop over them
' instead of naming each one. It also sends the bold, italic and underline buttons to one shared
' asynchronous handler, each passing its own layout command.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.XtraLayout
Imports DevExpress.XtraEditors.ViewInfo
Imports Lorvimex.html
Imports System.Net.Mail
Imports PluginFrameWork.Ads
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraBars.Customization
Imports DevExpress.XtraBars
Imports ICSharpCode.SharpZipLib.Zip
Partial Public Class NewTemplate
    Inherits UserControl
    Implements IMainRibbonListener

    ''' <summary>
    ''' Yields Preview1 through Preview24 in numeric order, so each button's zero-based index is one
    ''' less than its number; the fourth item is Preview4. Being an iterator, it reads the fields
    ''' again on each enumeration.
    ''' </summary>
    Private Iterator Function PreviewBoxes() As IEnumerable(Of DevExpress.XtraEditors.SimpleButton)
        Yield Preview1
        Yield Preview2
        Yield Preview3
        Yield Preview4
        Yield Preview5
        Yield Preview6
        Yield Preview7
        Yield Preview8
        Yield Preview9
        Yield Preview10
        Yield Preview11
        Yield Preview12
        Yield Preview13
        Yield Preview14
        Yield Preview15
        Yield Preview16
        Yield Preview17
        Yield Preview18
        Yield Preview19
        Yield Preview20
        Yield Preview21
        Yield Preview22
        Yield Preview23
        Yield Preview24
    End Function

    ''' <summary>
    ''' Same order as PreviewBoxes, so items at the same index share a number: Clear7 and Preview7
    ''' are both at index 6.
    ''' </summary>
    Private Iterator Function ClearBoxes() As IEnumerable(Of DevExpress.XtraEditors.SimpleButton)
        Yield Clear1
        Yield Clear2
        Yield Clear3
        Yield Clear4
        Yield Clear5
        Yield Clear6
        Yield Clear7
        Yield Clear8
        Yield Clear9
        Yield Clear10
        Yield Clear11
        Yield Clear12
        Yield Clear13
        Yield Clear14
        Yield Clear15
        Yield Clear16
        Yield Clear17
        Yield Clear18
        Yield Clear19
        Yield Clear20
        Yield Clear21
        Yield Clear22
        Yield Clear23
        Yield Clear24
    End Function

#Region "Text effects"

    ''' <summary>
    ''' Async Sub lets an event handler await; an exception from ButtonClicked is raised on the UI
    ''' context rather than returned to a caller.
    ''' </summary>
    Private Async Sub BtnBold_Click(sender As Object, e As EventArgs) Handles BtnBold.Click
        Await ButtonClicked(Commands.LayoutBold)
    End Sub

    ''' <summary>
    ''' Same pattern as bold, with the italic layout command.
    ''' </summary>
    Private Async Sub BtnItalic_Click(sender As Object, e As EventArgs) Handles BtnItalic.Click
        Await ButtonClicked(Commands.LayoutItalic)
    End Sub

    ''' <summary>
    ''' Same pattern, with the underline layout command.
    ''' </summary>
    Private Async Sub BtnUnderlined_Click(sender As Object, e As EventArgs) Handles BtnUnderlined.Click
        Await ButtonClicked(Commands.LayoutUnderline)
    End Sub

#End Region

End Class
