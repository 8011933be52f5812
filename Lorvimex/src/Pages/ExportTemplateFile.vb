Namespace Pages
    ''' <summary>
    ''' A .lorvimexTemplate file: the templates with the file format's version.
    ''' </summary>
    <Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)>
    Friend Class ExportTemplateFile
        Public Property Version As String
        Public Property Templates As List(Of PluginFrameWork.Ads.Template)

        Public Sub New(version As String, templates As List(Of PluginFrameWork.Ads.Template))
            Me.Version = version
            Me.Templates = templates
        End Sub
    End Class
End Namespace
