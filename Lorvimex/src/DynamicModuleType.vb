''' <summary>
''' Where a dynamic module's button is placed.
''' </summary>
Public Enum DynamicModuleType
    Import = 0
    Export
    Navbar
End Enum

''' <summary>
''' What a dynamic module opens.
''' </summary>
Public Enum DynamicModuleControlType
    Form
    UserControl
    Runner
End Enum
