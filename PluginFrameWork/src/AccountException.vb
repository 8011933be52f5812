Imports System.Runtime.Serialization
Imports System.Security

''' <summary>
''' A fault of the account (login refused, daily limit reached): Runner does not retry the ad for it.
''' </summary>
<Serializable>
Public Class AccountException
    Inherits Exception
    Public Sub New()
    End Sub
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
    Public Sub New(message As String, innerException As Exception)
        MyBase.New(message, innerException)
    End Sub
    <SecuritySafeCritical>
    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
End Class
