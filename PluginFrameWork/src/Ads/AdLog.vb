' Records the outcome of placing one ad: the group, category and template involved, whether it
' succeeded, and the message. CreateNew builds a record directly from a GroupContents.
' AdScanGroupId is a second name for the LorvimexGroupId value, so setting either one changes
' both.
Imports PluginFrameWork.Ads

Namespace Ads
    Public Class AdLog
        Public Property Id As Long
        Public Property PlaceLogId As Long
        Public Property GroupName As String
        Public Property Header As String
        Public Property Name As String
        Public Property Template As String
        Public Property Plugin As String
        Public Property Status As Boolean
        Public Property Message As String
        Public Property Placed As Date?
        Public Property TraceLogId As Long
        Public Property LorvimexGroupId As Integer
        ''' <summary>
        ''' The placed ad's content row id (GroupContents.Id); set for the ads logged in this session.
        ''' </summary>
        Public Property AdId As Long
        ''' <summary>
        ''' The adlog column ADSCANGROUPID, in which AddAdLog stores LorvimexGroupId.
        ''' </summary>
        Public Property AdScanGroupId As Integer
            Get
                Return LorvimexGroupId
            End Get
            Set(value As Integer)
                LorvimexGroupId = value
            End Set
        End Property

        Public Shared Function CreateNew(content As GroupContents, status As Boolean, message As String) As AdLog
            ' Content, its Category and its Template must all be set. The Long GroupId fills
            ' GroupName as text and is narrowed into the Integer LorvimexGroupId, so it must fit
            ' in the Integer range. Id, PlaceLogId and TraceLogId stay 0.
            Return New AdLog With {.GroupName = content.GroupId, .Header = content.Category.Header, .Name = content.Category.Name, .Template = content.Template.Title, .Plugin = content.Category.Plugin, .Status = status, .Message = message, .Placed = content.LastPlaced, .LorvimexGroupId = content.GroupId, .AdId = content.Id}
        End Function
    End Class
End Namespace
