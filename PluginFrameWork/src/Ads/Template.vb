' Holds an ad's content and settings: text, price, images, shipping, budget strings, and the
' plug-in categories and feature values it is linked to. GetCategory and SpecCategory look through
' PluginCategories by plugin name. Equals, GetHashCode, EqualsContent and the IEquatable method
' all compare Id hash codes, so templates with the same Id count as equal even if their text
' differs.
Imports System.Diagnostics.CodeAnalysis
Imports PluginFrameWork.Strings

Namespace Ads
    <Reflection.Obfuscation(ApplyToMembers:=False, Exclude:=True)>
    Public Class Template
        Implements IEquatable(Of Template)
        Public Property Id As Long
        Public Property Extra As String
        Public Property Description As String
        Public Property Price As String
        Public Property Title As String
        Public Property Images As New List(Of String)
        Public Property Url As String
        Public Property PriceOption As PriceOption
        Public Property Condition As Condition
        Public Property DeliveryOption As DeliveryOption
        Public Property Transport As Transport
        Public Property PacketSize As PacketSize
        Public Property ShippingCost As Integer
        Public Property Paypal As Boolean
        Public Property GroupName As String
        Public Property Features As New List(Of PluginFeatureValue)
        Public Property Footer As String
        Public Property ExternalId As String
        Public Property ExternalName As String
        Public Property PluginCategories As New List(Of PluginCategory)
        Public Property SKU As String
        ''' <summary>
        ''' CPC, DailyBudget and TotalBudget are kept as text. StringHelpers parses them with the
        ''' invariant culture, so they need a dot as the decimal separator, and blank text counts as
        ''' 0.
        ''' </summary>
        Public Property CPC As String
        Public Property DailyBudget As String
        Public Property TotalBudget As String
        Public Property Paid As Boolean
        Public Property AlwaysPlacePaid As Boolean

        ''' <summary>
        ''' The category this template is linked to on the plug-in's site; Nothing when it has none there.
        ''' </summary>
        Public Function GetCategory(plugin As String) As PluginCategory
            ' Uses an exact, case-sensitive match on Plugin. If several linked categories share a
            ' plugin, the first one in list order is returned.
            Return PluginCategories.FirstOrDefault(Function(c) c.Plugin = plugin)
        End Function

        ''' <summary>
        ''' True when the template is linked to an Admarkt (paid Marktplaats) category.
        ''' </summary>
        Public ReadOnly Property SpecCategory As Boolean
            Get
                ' Uses an exact, case-sensitive comparison, unlike the lower-cased substring test
                ' in Account.IsDefault.
                Return PluginCategories.Any(Function(c) c.Plugin = "Admarkt")
            End Get
        End Property

        Public Overrides Function Equals(obj As Object) As Boolean
            ' Compares obj's hash code with the hash of this Id; obj must not be Nothing.
            Return obj.GetHashCode.Equals(Me.Id.GetHashCode)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Me.Id.GetHashCode
        End Function

        ''' <summary>
        ''' Checks the Content of a template if the same
        ''' </summary>
        ''' <returns></returns>
        Public Function EqualsContent(other As Template) As Boolean
            ' Compares only Id hashes, so two templates with the same Id but a different Title or
            ' Description still return True; other must not be Nothing.
            Return other.GetHashCode.Equals(GetHashCode)
        End Function

        Private Function Equals1(other As Template) As Boolean Implements IEquatable(Of Template).Equals
            ' Generic collections such as List.Contains use this IEquatable entry point. It
            ' forwards to EqualsContent, so it agrees with the Object override.
            Return EqualsContent(other)
        End Function

        Public Function Clone() As Template
            Dim result As Template
            Return result
        End Function
    End Class
End Namespace
