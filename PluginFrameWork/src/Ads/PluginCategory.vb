' Defines the data for a plug-in site's categories. PluginCategory holds the category path (Group,
' Name, Header), its Url, its pricing text and its feature list. PluginFeature names a feature
' together with its possible values. PluginFeatureValue is one chosen value, tagged with its
' plugin, as stored in Template.Features.
Namespace Ads
    Public Class PluginCategory
        Public Property Id As Integer
        Public Property Name As String
        Public Property Header As String
        Public Property Group As String
        Public Property Url As String
        ''' <summary>
        ''' Has no initializer, so Features is Nothing until it is assigned, unlike the lists in
        ''' Template.
        ''' </summary>
        Public Property Features As List(Of PluginFeature)
        Public Property Plugin As String
        Public Property SHA512Hash As String
        Public Property Mapping As String
        Public Property Price As String
        Public Property PriceInfo As String

        Public Property FreeAds As Integer
    End Class

    Public Class PluginFeature
        Public Id As Integer
        Public Property Name As String
        Public Property Values As List(Of String)
    End Class

    Public Class PluginFeatureValue
        Public Id As Integer
        Public Property Name As String
        Public Property Value As String
        Public Property Plugin As String
    End Class

End Namespace
