' Holds one login account and the plug-in it belongs to. Equality and hashing depend on Id alone,
' so accounts with the same Id count as one, whatever their other fields.
Namespace Ads
    <Reflection.Obfuscation(ApplyToMembers:=False, Exclude:=True)>
    Public Class Account
        Public Property Id As Long
        Public Property Name As String
        Public Property Password As String
        Public Property Plugin As String

        ''' <summary>
        ''' Marktplaats accounts are the program's default accounts (they come first in its lists).
        ''' </summary>
        Public ReadOnly Property IsDefault As Boolean
            Get
                ' Lower-cases Plugin and looks for that word anywhere in it, so letter case does
                ' not matter; a Nothing Plugin gives False.
                Return Plugin IsNot Nothing AndAlso Plugin.ToLower.Contains("marktplaats")
            End Get
        End Property

        ''' <summary>
        ''' Compares obj's hash code with the hash of this Id; obj must not be Nothing.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Return obj.GetHashCode.Equals(Me.Id.GetHashCode)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Me.Id.GetHashCode
        End Function
    End Class
End Namespace
