Imports System.Linq.Expressions

''' <summary>
''' Here the object can implement all the details of persistent storage: How the data is being structured, encrypted etc
''' </summary>
Public Interface IPluginPersistentStorage

    ''' <summary>
    ''' Retrieve a string associated with a groupId from the persistent storage. To be used by plugindevelopers
    ''' </summary>
    Function GetPluginSetting(name As String, Optional defaults As String = "") As String

    Sub SavePluginSetting(name As String, value As String)
    Sub SavePluginSettingObject(name As String, value As String)


    Function GetPluginSettingObject(name As String, Optional defaults As String = "") As String

    ''' <summary>
    ''' Only this overload returns a value. The brackets are needed because Global is a VB keyword.
    ''' </summary>
    Function SavePluginObject(Of T)(value As T, Optional ByVal [global] As Boolean = False) As Integer

    ''' <summary>
    ''' A List argument binds here rather than to the single-object overload, because this is the
    ''' more specific match.
    ''' </summary>
    Sub SavePluginObject(Of T)(value As List(Of T), Optional ByVal [global] As Boolean = False)

    Sub UpdatePluginObject(Of T)(value As T, Optional ByVal [global] As Boolean = False)

    Sub UpdatePluginObject(Of T)(value As List(Of T), Optional ByVal [global] As Boolean = False)

    Sub DeletePluginObject(Of T)(value As T, Optional ByVal [global] As Boolean = False)

    ''' <summary>
    ''' This takes an expression tree, not a delegate, so storage can inspect the lambda instead of
    ''' only running it.
    ''' </summary>
    Sub DeletePluginObject(Of T)(predicate As Expression(Of Func(Of T, Boolean)), Optional ByVal [global] As Boolean = False)

    Sub DeleteAllPluginObjects(Of T)(Optional ByVal [global] As Boolean = False)

    Function GetPluginObjects(Of T)(Optional ByVal [global] As Boolean = False) As List(Of T)

    Function GetPluginObjects(Of T)(predicate As Expression(Of Func(Of T, Boolean)), Optional ByVal [global] As Boolean = False) As List(Of T)

    Sub Shrink(Optional ByVal [global] As Boolean = False)

End Interface
