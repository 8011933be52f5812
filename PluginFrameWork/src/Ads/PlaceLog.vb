' Holds one placement record: its id, time, ad logs and starting trace log id.
Namespace Ads
Public Class PlaceLog
    Public Property Id As Long

    Public Property Placed As DateTime

    Public Property AdLogs As New List(Of AdLog)
    Public Property StartTraceLogId As Long
End Class
End Namespace
