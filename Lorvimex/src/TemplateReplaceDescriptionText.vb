''' <summary>
''' Asks which text to replace in the templates' descriptions, and with what.
''' </summary>
Public Class TemplateReplaceDescriptionText
    Public ReadOnly Property OldValue As String
        Get
            Return txtOldValue.Text
        End Get
    End Property

    Public ReadOnly Property NewValue As String
        Get
            Return txtNewValue.Text
        End Get
    End Property
End Class
