Imports PluginFrameWork.ADS
''' <summary>
''' The different states of a plugin
''' </summary>
Public Enum PluginStatus
    ''' <summary>
    ''' All is well
    ''' </summary>
    [Ok]
    ''' <summary>
    ''' There are errors from which the plugins thinks it can recover
    ''' </summary>
    Issues
    ''' <summary>
    ''' The plugin thinks it will not recover
    ''' </summary>
    [Broken]
    DefaultValue = Ok
End Enum
''' <summary>
''' Indicates the result of a delete action
''' </summary>
Public Enum DeleteResult
    ''' <summary>
    ''' The Deletion banner was not found. This can be accepted
    ''' </summary>
    NotFound
    ''' <summary>
    ''' The deletion was processed succesfully
    ''' </summary>
    Deleted
    ''' <summary>
    ''' Deletion Failed
    ''' </summary>
    Failed
    Success = Deleted
    NotPlaced = NotFound
    VerifyError = Failed
    Exception = Failed
End Enum
