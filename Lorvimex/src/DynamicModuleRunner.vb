''' <summary>
''' Base for modules that run code through Run, with shared ad templates.
''' </summary>
Public MustInherit Class DynamicModuleRunner
    Public Property Templates As List(Of PluginFrameWork.Ads.Template)
    Public MustOverride Sub Run()
End Class
