' A named profile whose License Guid can also be read and written as text.
Namespace Ads
    Public Class Profile
        Public Property Id As Long
        Public Property Name As String
        Public Property License As Guid
        Public Property LicenseString As String
            Get
                Return License.ToString
            End Get
            Set(value As String)
                ' Guid.Parse throws FormatException for text that is not a Guid and
                ' ArgumentNullException for Nothing.
                License = Guid.Parse(value)
            End Set
        End Property
    End Class
End Namespace
