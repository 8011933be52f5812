' Runs template-setting actions and declares two serializable exception types. Each type offers
' the four usual exception constructors, and the protected one rebuilds the exception during
' deserialization.
Imports System.Runtime.Serialization
Imports System.Security

Public Class PluginConverterAsync
    ''' <summary>
    ''' Any exception from the action is rethrown as a SetTemplateException whose message begins
    ''' "Set template " and whose inner exception keeps the original.
    ''' </summary>
    Private Shared Sub Execute(action As Action, description As String)
        Try
            action.Invoke()
        Catch ex As Exception
            Throw New SetTemplateException("Set template " & description, ex)
        End Try
    End Sub
End Class

<Serializable>
Public Class SetTemplateException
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

<Serializable>
Public Class AdVerificationException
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
