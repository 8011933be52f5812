' Owns one RichEditControl and passes it, with each template given to FixHtml, to
' MarktplaatsImporter.FixHtml, so repeated calls reuse one editor; disposing releases it.
Imports DevExpress.XtraRichEdit
Imports PluginFrameWork.Ads

Public Class HtmlFixer
    Implements IDisposable

    Private ReadOnly _textBox As New RichEditControl

    Public Sub FixHtml(template As Template)

        MarktplaatsImporter.FixHtml(_textBox, template)

    End Sub

    Private _disposedValue As Boolean ' To detect redundant calls 

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the first disposal with disposing True releases the control; the flag is set on
        ' every call.
        If disposing AndAlso Not Me._disposedValue Then _textBox.Dispose()
        Me._disposedValue = True
    End Sub


#Region "IDisposable Support"
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
