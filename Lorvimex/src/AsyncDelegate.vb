''' <summary>
''' A parameterless callback, used to Invoke work on the UI thread.
''' </summary>
Public Delegate Sub AsyncDelegate()
