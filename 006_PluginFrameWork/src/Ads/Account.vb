Namespace Ads
    <Reflection.Obfuscation(ApplyToMembers:=False, Exclude:=True)>
    Public Class Account
        Public Property Id As Long
        Public Property Name As String
        Public Property Password As String
        Public Property Plugin As String

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim objHashCode As Integer = obj.GetHashCode
            Return objHashCode.Equals(Me.Id.GetHashCode)
        End Function

        ''' <summary>
        ''' The hash depends only on Id, so accounts with the same Id share a hash whatever their
        ''' name, password or plugin.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return Me.Id.GetHashCode
        End Function
    End Class
End Namespace
