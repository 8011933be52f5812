' A named group of ad contents. CreateContentItem returns a new GroupContents already linked to
' this group's Id, but does not add it to Content.
Namespace Ads
    <Reflection.Obfuscation(ApplyToMembers:=False, Exclude:=True)>
    Public Class Group
        Public Property Id As Long
        Public Property Name As String
        Public Property Description As String
        Public Property Content As New List(Of GroupContents)

        Public Function CreateContentItem() As GroupContents
            Return New GroupContents With {.GroupId = Me.Id}
        End Function
    End Class

End Namespace
