''' <summary>
''' Attribute marking a dynamic module with a name and a disabled flag, placed by default as an
''' Import-type Form.
''' </summary>
Public Class DynamicModuleAttribute
    Inherits Attribute
    Public Property Name As String
    Public Sub New(name As String)
        Me.Name = name
    End Sub
    Public Property Disabled As Boolean
    Public Property ControlType As DynamicModuleControlType = DynamicModuleControlType.Form
    Public Property ControlPlacement As DynamicModuleType = DynamicModuleType.Import
End Class
